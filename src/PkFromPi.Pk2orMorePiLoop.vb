' Drives the multi-item packing choices on this form. Three buttons pick a packing mode
' (two-into-one, many-into-many or parts), reset that mode's selection count and show four
' instruction lines under the DGd5 grid. BtnChoOk checks the count for the current mode in
' NowPkgType and passes control to that mode's routine; for two-into-one this is PkNoAddFor2to1,
' which lays out seven label and text pairs beside DGd1 and proposes the next carton number.
' Pk2orMorePiLoop walks the marked Rs5 rows, copies the entered carton data onto each row in turn
' and clears the marks, then repositions Rs1 when anything had been selected.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last carton number used; PkNoAddFor2to1 proposes LASTPKG + 1 as the new carton.
    ''' </summary>
    Dim LASTPKG As Object
    ''' <summary>
    ''' Set to "N" after the loop before PkItemChoose runs.
    ''' </summary>
    Dim BeginShowRs1 As Object
    ''' <summary>
    ''' ITMREC of the Rs1 row reached by stepping back from the last record after the loop.
    ''' </summary>
    Dim BgnItemRs1 As Object
    ''' <summary>
    ''' Copies of the values typed into Text10 to Text16, taken before the loop overwrites those
    ''' boxes for each marked row.
    ''' </summary>
    Dim OldText10, OldText11, OldText12, OldText13, OldText14, OldText15, OldText16 As Object

    Private Sub Btn2to1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2to1.Click

        NowPkgType = "2TO1"
        Twoto1Qty = 0
        Btn2to1.BackColor = System.Drawing.Color.Yellow
        Btnmtom.BackColor = System.Drawing.Color.LightYellow
        Btnparts.BackColor = System.Drawing.Color.LightYellow
        ' Lookup by name needs LblPiExp0 to LblPiExp3 to sit directly in PanelRs5Pi; a missing
        ' name returns Nothing and the property set throws.
        For Twoto1Trn As Integer = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Visible = True
            ' Rows are stacked one empty row below the grid: with ScrRate 1 and the grid bottom at
            ' 3000, tops are 3280, 3560, 3840 and 4120, each 280 high, so they touch without
            ' overlapping.
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Top = DGd5.Top + DGd5.Height + (ScrRate * 280) + ScrRate * Twoto1Trn * 280
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Height = (ScrRate * 280)
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Width = DGd5.Width
        Next

        LblPiExp0.BackColor = System.Drawing.Color.Pink
        LblPiExp1.BackColor = System.Drawing.Color.Pink
        LblPiExp2.BackColor = System.Drawing.Color.Pink
        LblPiExp3.BackColor = System.Drawing.Color.Pink

        LblPiExp0.Text = "1. 多樣一箱要選的 ITEM 是有[餘數] 的 ITEM. 至少要點選 2 項."
        LblPiExp1.Text = "2. 對於[箱數] 大於 0 的 ITEM, 也只會選 [餘數]"
        LblPiExp2.Text = "3. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp3.Text = "4. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."

    End Sub

    Private Sub Btnmtom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnmtom.Click
        ' Same layout as Btn2to1_Click; only the colour, text and counter differ, and the coloured
        ' button shows which mode is active.
        NowPkgType = "MTOM"
        MtoMQty = 0
        Btn2to1.BackColor = System.Drawing.Color.LightYellow
        Btnmtom.BackColor = System.Drawing.Color.Yellow
        Btnparts.BackColor = System.Drawing.Color.LightYellow
        For Twoto1Trn As Integer = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Top = DGd5.Top + DGd5.Height + (ScrRate * 280) + ScrRate * Twoto1Trn * 280
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Height = (ScrRate * 280)
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Width = DGd5.Width
        Next


        LblPiExp0.BackColor = System.Drawing.Color.LightSeaGreen
        LblPiExp1.BackColor = System.Drawing.Color.LightSeaGreen
        LblPiExp2.BackColor = System.Drawing.Color.LightSeaGreen
        LblPiExp3.BackColor = System.Drawing.Color.LightSeaGreen

        LblPiExp0.Text = "1. 多樣多箱要選是[未出量] > 0 的 ITEM. 至少要點選 2 項."
        LblPiExp1.Text = "2. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp2.Text = "3. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
        LblPiExp3.Text = "   及敘述明細[只有 10 列, 300 個位元]."

    End Sub

    Private Sub Btnparts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnparts.Click

        ' Resetting PartsQty forces a fresh selection before BtnChoOk accepts this mode.
        NowPkgType = "PARTS"
        PartsQty = 0
        Btn2to1.BackColor = System.Drawing.Color.LightYellow
        Btnmtom.BackColor = System.Drawing.Color.LightYellow
        Btnparts.BackColor = System.Drawing.Color.Yellow
        For Twoto1Trn As Integer = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Top = DGd5.Top + DGd5.Height + (ScrRate * 280) + ScrRate * Twoto1Trn * 280
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Height = (ScrRate * 280)
            PanelRs5Pi.Controls("LblPiExp" & Twoto1Trn).Width = DGd5.Width
        Next


        LblPiExp0.BackColor = System.Drawing.Color.Aqua
        LblPiExp1.BackColor = System.Drawing.Color.Aqua
        LblPiExp2.BackColor = System.Drawing.Color.Aqua
        LblPiExp3.BackColor = System.Drawing.Color.Aqua

        LblPiExp0.Text = "1. 零件分裝要先選主項, 可以一項也可以多項."
        LblPiExp1.Text = "2. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp2.Text = "3. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
        LblPiExp3.Text = "   及敘述明細, 可以視需要一直輸入箱號及敘述.  "

    End Sub

    Private Sub BtnChoOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChoOk.Click

        ' Only the branch matching NowPkgType can run, and each exits early with a message when
        ' too few rows are selected, so no packing routine runs on an empty choice.
        If NowPkgType = "2TO1" Then
            If Twoto1Qty = 0 Then MsgBox("多樣一箱至少要點選 2 項. 你沒選選 ! ") : Exit Sub
            If Twoto1Qty = 1 Then MsgBox("多樣一箱至少要點選 2 項.") : Exit Sub
            PkNoAddFor2to1()
        End If

        If NowPkgType = "MTOM" Then
            ' Any count below 2 stops here, including 1.
            If MtoMQty < 2 Then MsgBox("多樣多箱至少要點選 2 主項.") : Exit Sub
            If MtoMQty = 1 Then MsgBox("多樣多箱至少要點選 2 項.") : Exit Sub
            PkmTomMainDesAdd()
        End If

        If NowPkgType = "PARTS" Then
            ' Parts packing needs only one main item, unlike the other two modes.
            If PartsQty <= 0 Then MsgBox("零件分裝至少要有 1 主項.") : Exit Sub
            PkPartsMainPiLoop()
        End If

    End Sub

    Public Sub PkNoAddFor2to1()
        PanelRs1Pk.Left = Me.Left
        ' The PK panel takes the left part of the form and the PI panel is moved to start at 8500
        ' scaled units, so the grids sit side by side.
        PanelRs1Pk.Width = Me.Left + (ScrRate2 * 7000)
        DGd1.Left = PanelRs1Pk.Left
        PanelRs5Pi.Left = Me.Left + (ScrRate2 * 8500)
        PanelRs5Pi.Width = ScrRate2 * 2500
        DGd5.Width = ScrRate2 * 2500
        For I As Integer = 0 To 6
            PanelRs1Pk.Controls("Label1" & I).Visible = True
            ' Each pair sits on a 300-unit row starting at 1000; with ScrRate 1, pair 2 gets top
            ' 1600.
            PanelRs1Pk.Controls("Label1" & I).Top = (ScrRate * 1000) + ScrRate * I * 300
            PanelRs1Pk.Controls("Label1" & I).Left = DGd1.Left + DGd1.Width + (ScrRate2 * 100)
            PanelRs1Pk.Controls("Label1" & I).Height = (ScrRate * 300)
            PanelRs1Pk.Controls("Label1" & I).Width = (ScrRate2 * 600)
            PanelRs1Pk.Controls("Text1" & I).Visible = True
            PanelRs1Pk.Controls("Text1" & I).Top = (ScrRate * 1000) + ScrRate * I * 300
            ' Labels start 100 units right of DGd1 and texts 700 units right, both 600 wide,
            ' leaving a 100-unit gap between label and box.
            PanelRs1Pk.Controls("Text1" & I).Left = DGd1.Left + DGd1.Width + (ScrRate2 * 700)
            PanelRs1Pk.Controls("Text1" & I).Height = (ScrRate * 300)
            PanelRs1Pk.Controls("Text1" & I).Width = (ScrRate2 * 600)
            ' Clearing every box means no value from an earlier carton carries over; Text10 is
            ' refilled straight after.
            PanelRs1Pk.Controls("Text1" & I).Text = ""
        Next


        '帶入箱號資料區
        Text10.Text = LASTPKG + 1
        ' Text10 now holds LASTPKG + 1, for example 41 when LASTPKG is 40. Fields 11 and 12 are
        ' marked as not to be filled because the loop sets them per row.
        Label10.Text = "箱號"
        Label11.Text = "不用填"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"
        ' FRTCAC of "2" selects cubic metres; any other value selects cubic feet.
        If FRTCAC = "2" Then
            Label15.Text = "CBM"
        Else
            Label15.Text = "CFT"
        End If

        Label16.Text = "附字母"

        BtnCfmDo.Visible = True
        ' The save button is placed 150 units below the last label and spans the label, text box
        ' and a margin.
        BtnCfmDo.Top = Label16.Top + Label16.Height + (ScrRate * 150)
        BtnCfmDo.Left = Label16.Left
        BtnCfmDo.Height = (ScrRate * 400)
        BtnCfmDo.Width = Label16.Width + Text16.Width + (ScrRate * 500)
        BtnCfmDo.ForeColor = System.Drawing.Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單"

        ' Focus goes to the carton number so typing can start immediately.
        Text10.Focus()

    End Sub

    '多樣一箱或多箱等要亂序IndexLoop
    Public Sub Pk2orMorePiLoop()

        ' The selection count is kept here because Twoto1Qty is reset to 0 after the loop but is
        ' still needed to reposition Rs1.
        PkBackRec = Twoto1Qty
        OldText10 = Text10.Text
        OldText11 = 0
        OldText12 = 0
        OldText13 = Text13.Text
        OldText14 = Text14.Text
        OldText15 = Text15.Text
        OldText16 = Text16.Text

        LASTPKG = LASTPKG

        ' Requery moves to the first record, so the index is set again before the walk starts.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery(-1)
            Rs5.Index = "ITMREC"
        Else
            Rs5.Requery(-1)
            Rs5.Index = "FCTY"
        End If

        Twoto1Trn = 1
        Rs5.MoveFirst()
        Do Until Rs5.EOF
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value
                MFA = Rs5.Fields("FCTY").Value
                ' Marked rows whose BQ18 is not above 0 get no data and no Pk2orMoreTo1pkg call.
                ' They are still cleared and still advance the position counter.
                If Rs5.Fields("BQ18").Value > 0 Then
                    ' Position counts every marked row, including rows with BQ18 = 0. For example,
                    ' with 3 marked items the first gets the entered carton number, its letter and
                    ' OptItem1. The second gets carton 0 and OptItem2. The third gets carton 0,
                    ' the entered weights and volume, and OptItem3.
                    If Twoto1Trn = 1 Then
                        Text10.Text = OldText10
                        Text16.Text = OldText16
                        OptItem1.Checked = True
                    Else
                        If Twoto1Trn > 1 And Twoto1Trn < Twoto1Qty Then
                            Text10.Text = 0
                            Text16.Text = ""
                            OptItem2.Checked = True
                        End If
                    End If
                    ' Text12 carries the row's BQ18, and Text11 is always zero.
                    Text11.Text = 0
                    Text12.Text = Rs5.Fields("BQ18").Value

                    ' The weights and volume typed once go only to the last marked row; every
                    ' earlier row passes zeros.
                    If Twoto1Trn = Twoto1Qty Then
                        Text10.Text = 0
                        Text16.Text = ""
                        Text13.Text = OldText13
                        Text14.Text = OldText14
                        Text15.Text = OldText15
                        OptItem3.Checked = True
                    Else
                        Text13.Text = 0
                        Text14.Text = 0
                        Text15.Text = 0
                    End If

                    Pk2orMoreTo1pkg()
                End If

                ' Clearing MEMK keeps this row from being picked up again after the requery below.
                Rs5.Fields("MEMK").Value = ""
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0
                Rs5.Fields("BQ18").Value = 0
                Rs5.Update()

                Twoto1Trn = Twoto1Trn + 1

                ' Requery loses the current position, so the saved key is used to seek back to
                ' this row before MoveNext continues the walk. The FCTY index needs both factory
                ' and ITMREC.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery(-1)
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN), ADODB.SeekEnum.adSeekFirstEQ)

                Else
                    Rs5.Requery(-1)
                    Rs5.Index = "FCTY"
                    Rs5.Seek(New Object() {MFA, RECN}, ADODB.SeekEnum.adSeekFirstEQ)
                End If

                Rs5.MoveNext()

            Else

                Rs5.MoveNext()
            End If

        Loop

        ' Clearing the count forces a new selection before another two-into-one packing.
        Twoto1Qty = 0

        Dim I As Integer
        For I = 0 To 6
            PanelRs1Pk.Controls("Label1" & I).Visible = False
            PanelRs1Pk.Controls("Text1" & I).Visible = False
        Next

        BtnCfmDo.Visible = False

        ' Rs1 is stepped back from its last record by the selection count. With 10 rows and 3
        ' selected, the cursor lands on row 7. If the steps pass the start, the BOF check returns
        ' to the first row.
        If PkBackRec > 0 Then
            Rs1.Requery(-1)
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Do While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            If Rs1.BOF Then Rs1.MoveFirst()

            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            NowRs1Size = "SMALL"
            BeginShowRs1 = "N"

            PkItemChoose()

            NowRs5Size = "SMALL"
            PiItemShowForPkaddIn()

        End If

    End Sub


End Class
