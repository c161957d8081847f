' Drives a packing-list form: it toggles a box-merge mode, moves focus among seven Rs5Text entry
' boxes, recalculates packing totals from the Rs1 recordset, and lays out a help panel.
' ShowNowPkPi loads Rs1 and Rs5 data only when the RsOp1 or RsOp5 flag is not "Y". It then walks
' every Rs1 row in order, filling nulls, adding weights, measurements and carton counts, and
' numbering rows through ITMREC. After that it redraws the main view and the item lists. The
' entry-box handlers share T1 as the index of the focused box. The BtnExp buttons only make sense
' after BtnPkgExp_Click has placed and shown the help panel.
Imports ADODB

Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flips BeginEndMerge between "Y" and "N"; any value other than "Y", including empty, counts
    ''' as off and is switched to "Y". Both branches set NowOPerType to "PI" and redraw the list
    ''' with PiItemShow, so the list always reflects the new merge flag. Red button text marks merge
    ''' mode.
    ''' </summary>
    Private Sub BtnMerge_Click(sender As Object, e As EventArgs) Handles BtnMerge.Click
        If BeginEndMerge <> "Y" Then
            BeginEndMerge = "Y"
            BtnChRs5Size.Enabled = True
            BtnMerge.ForeColor = Color.Red
            BtnMerge.Text = "併箱模式"
            NowOPerType = "PI"
            PiItemShow()
        Else
            BeginEndMerge = "N"
            BtnChRs5Size.Enabled = True
            BtnMerge.ForeColor = Color.Black
            BtnMerge.Text = "非併箱"
            NowOPerType = "PI"
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Each click handler stores the box's position (Rs5Text10 is 0 through Rs5Text16 is 6) in T1,
    ''' so the shared KeyDown handler knows which box to move from.
    ''' </summary>
    Private Sub Rs5Text10_Click(sender As Object, e As EventArgs) Handles Rs5Text10.Click
        T1 = 0
    End Sub
    Private Sub Rs5Text11_Click(sender As Object, e As EventArgs) Handles Rs5Text11.Click
        T1 = 1
    End Sub
    Private Sub Rs5Text12_Click(sender As Object, e As EventArgs) Handles Rs5Text12.Click
        T1 = 2
    End Sub
    Private Sub Rs5Text13_Click(sender As Object, e As EventArgs) Handles Rs5Text13.Click
        T1 = 3
    End Sub
    Private Sub Rs5Text14_Click(sender As Object, e As EventArgs) Handles Rs5Text14.Click
        T1 = 4
    End Sub
    Private Sub Rs5Text15_Click(sender As Object, e As EventArgs) Handles Rs5Text15.Click
        T1 = 5
    End Sub
    Private Sub Rs5Text16_Click(sender As Object, e As EventArgs) Handles Rs5Text16.Click
        T1 = 6
    End Sub
    ''' <summary>
    ''' One handler serves all seven boxes and finds the neighbour by name, "Rs5Text1" plus T1±1.
    ''' The boxes must therefore stay named Rs5Text10..Rs5Text16 inside PanelRs5Pi. Enter wraps from
    ''' the last box to the first, while Up and Down stop at the ends. Example: T1=3 and Enter
    ''' focuses Rs5Text14 and sets T1 to 4.
    ''' </summary>
    Private Sub Rs5Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles _
                                  Rs5Text10.KeyDown, Rs5Text11.KeyDown, Rs5Text12.KeyDown,
                                  Rs5Text13.KeyDown, Rs5Text14.KeyDown, Rs5Text15.KeyDown, Rs5Text16.KeyDown

        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If T1 < 6 Then
                ' Focus is moved before T1 changes, so the name is built from the current index
                ' plus one.
                PanelRs5Pi.Controls("Rs5Text1" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Rs5Text10.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                PanelRs5Pi.Controls("Rs5Text1" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                ' Already at the first box, so Up leaves focus there.
                Rs5Text10.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 6 Then
                PanelRs5Pi.Controls("Rs5Text1" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                ' Unlike Enter, Down does not wrap; on the last box it stays on Rs5Text16.
                Rs5Text16.Focus()
                T1 = 6
            End If
        End If
    End Sub

    Public Sub ShowNowPkPi()
        Dim G1 As Integer
        For G1 = 0 To 10
            ' Hides LblExp(0) through LblExp(10), so the LblExp array needs at least eleven
            ' entries.
            LblExp(G1).Visible = False
        Next G1
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False

        ' The pack number is the PKTRN prefix followed directly by the header PI number.
        ExpTableStru.PKNO = ExpTableStru.PKTRN & ProSinMdl01.HeadPino

        If ProSinMdl01.RsOp1 <> "Y" Then
            CallRs1Pk()
        End If

        If ProSinMdl01.RsOp5 <> "Y" Then
            CallRs5PiFile()
        End If

        ' When WrongQty is "Y", the connection is closed, this form is closed and EXPALL is shown,
        ' and no totals are calculated.
        If WrongQty = "Y" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        ' Totals restart at zero, and PKRCN numbers rows from 1 in recordset order.
        PKRCN = 1
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        LASTPKG = 0

        Dim T5, T6 As Integer

        If (Not Rs1.EOF) And (Not Rs1.BOF) Then
            Rs1.MoveFirst()
            Do While Not Rs1.EOF()
                ' Replaces each null field before any arithmetic. ADODB type 202 (adVarWChar) text
                ' fields get an empty string and all other types get 0. Each change is saved with
                ' Update, so the later <> 0 comparisons never meet DBNull.
                T5 = Rs1.Fields.Count - 1
                For T6 = 0 To T5
                    If IsDBNull(Rs1(T6).Value) Then
                        If Rs1(T6).Type = 202 Then
                            Rs1(T6).Value = ""
                        Else
                            Rs1(T6).Value = 0
                        End If
                        Rs1.Update()
                    End If
                Next T6

                Text = "統計材積重量...."

                ' PkTailChr is overwritten for every row, so after the loop it holds the value
                ' from the last row visited.
                PkTailChr = Rs1("PKTL").Value

                If Rs1.Fields("TNW").Value <> 0 Then
                    TTNW = TTNW + Rs1.Fields("TNW").Value
                End If
                If Rs1.Fields("TGW").Value <> 0 Then
                    TTGW = TTGW + Rs1.Fields("TGW").Value
                End If
                If Rs1.Fields("TMEA").Value <> 0 Then
                    TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                End If

                ' Cartons are counted as an inclusive range. For example, PK1=5 and PK2=8 adds 4
                ' to TTPKG, stores 4 in CTN1 and sets LASTPKG to 8. If only PK1 is nonzero, the
                ' row counts as one carton. If PK1 is 0, nothing is counted and CTN1 is left as it
                ' was.
                If (Rs1.Fields("PK2").Value <> 0) And (Rs1.Fields("PK1").Value <> 0) Then
                    TTPKG = TTPKG + Rs1("PK2").Value - Rs1("PK1").Value + 1
                    Rs1.Fields("CTN1").Value = Rs1("PK2").Value - Rs1("PK1").Value + 1
                    LASTPKG = Rs1("PK2").Value
                Else
                    If Rs1("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1("CTN1").Value = 1
                        LASTPKG = Rs1("PK1").Value
                    End If
                End If

                ' The row's sequence number is saved into ITMREC so the position can be found
                ' again after the requery below.
                Rs1.Fields("ITMREC").Value = PKRCN
                Rs1.Update()

                ' JudgeEachPkgType runs on the current row, and Requery resets the cursor. Seeking
                ' PKRCN on the ITMREC index returns to the row just numbered before MoveNext
                ' advances. If the seek lands on EOF, the loop ends.
                JudgeEachPkgType()
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                Else
                    Exit Do
                End If
                ' PKRCN grows only after a successful move, so it matches the next row's ITMREC.
                PKRCN = PKRCN + 1
            Loop
        End If

        ShowMain()

        ' The LblExp labels are hidden again after ShowMain has drawn the screen.
        For G1 = 0 To 10
            LblExp(G1).Visible = False
        Next G1

        BtnShowPi.Enabled = True
        BtnChRs1Size.Enabled = True

        ' PkItemChoose runs while TxtR1Show is "PKAM" and BeginShowRs1 is "Y". TxtR1Show is then
        ' left at "ODAM" for whatever display runs next.
        TxtR1Show = "PKAM" '先秀PKAM, 再秀ODAM
        BeginShowRs1 = "Y"
        PkItemChoose()
        TxtR1Show = "ODAM"
        BeginShowRs5 = "Y"

        ' In "PK" mode the Rs5 size button is disabled and the add-in list is drawn. Any other
        ' mode uses PiItemShow with the size button enabled.
        If NowOPerType = "PK" Then
            BtnChRs5Size.Enabled = False
            PiItemShowForPkaddIn()
        Else
            BtnChRs5Size.Enabled = True
            PiItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Builds the help panel directly below PanelText1. Tops and heights scale by ScrRate, lefts
    ''' and widths by ScrRate2, and font sizes by FontRate, so the layout follows the screen scale.
    ''' </summary>
    Private Sub BtnPkgExp_Click(sender As Object, e As EventArgs) Handles BtnPkgExp.Click
        Dim G1 As Integer
        PanelExplain.Visible = True
        PanelExplain.BackColor = Color.Azure
        PanelExplain.Top = PanelText1.Top + PanelText1.Height
        PanelExplain.Left = PanelText1.Left
        PanelExplain.Width = PanelText1.Width
        PanelExplain.Height = ScrRate * 3000
        LblExplain20.Visible = True
        LblExplain20.AutoSize = False
        LblExplain20.BackColor = Color.White
        LblExplain20.ForeColor = Color.Red
        LblExplain20.BorderStyle = BorderStyle.FixedSingle
        LblExplain20.Top = ScrRate * 100
        LblExplain20.Left = PanelExplain.Left
        LblExplain20.Height = ScrRate * 500
        LblExplain20.Width = PanelExplain.Width
        LblExplain20.Text = "1. 五種裝箱方式都必須要輸 [訂單號碼], 及該訂單的 [第幾筆] !!! [1樣1箱] 和 [1 樣多箱] 可以輸裝幾箱和1箱數量 !!" & vbCr _
            & "2. 輸好後請按 [PageDown] 鍵去調出該筆資料的明細 !!"

        ' Places label/textbox pairs 0–3 in one row, 50 scaled units below LblExplain20. Controls
        ' are looked up by name in PanelExplain, so those names must exist there.
        For G1 = 0 To 3
            With PanelExplain
                .Controls("LblExplain" & CStr(G1)).Font = New Drawing.Font("細明體", FontRate * 9)
                .Controls("LblExplain" & CStr(G1)).Visible = True
                .Controls("LblExplain" & CStr(G1)).Top = LblExplain20.Top + LblExplain20.Height + ScrRate * 50
                .Controls("LblExplain" & CStr(G1)).Height = ScrRate * 250
                .Controls("TxtExplain" & CStr(G1)).Visible = True
                .Controls("TxtExplain" & CStr(G1)).Font = New Drawing.Font("細明體", FontRate * 9)
                .Controls("TxtExplain" & CStr(G1)).Top = .Controls("LblExplain" & CStr(G1)).Top
                .Controls("TxtExplain" & CStr(G1)).Height = .Controls("LblExplain" & CStr(G1)).Height
            End With
        Next
        ' Chains the row left to right: each label is 700 wide, each text box 1500, with 150 gaps,
        ' and each Left comes from the previous control's right edge. Example with ScrRate2=1:
        ' TxtExplain0 starts at 850 and LblExplain1 at 2500.
        LblExplain0.TextAlign = ContentAlignment.MiddleRight
        LblExplain0.Left = 0 : LblExplain0.Width = ScrRate2 * 700
        TxtExplain0.Left = LblExplain0.Left + LblExplain0.Width + ScrRate2 * 150 : TxtExplain0.Width = ScrRate2 * 1500
        LblExplain1.TextAlign = ContentAlignment.MiddleRight
        LblExplain1.Left = TxtExplain0.Left + TxtExplain0.Width + ScrRate2 * 150 : LblExplain1.Width = ScrRate2 * 700
        TxtExplain1.Left = LblExplain1.Left + LblExplain1.Width + ScrRate2 * 150 : TxtExplain1.Width = ScrRate2 * 1500
        LblExplain2.TextAlign = ContentAlignment.MiddleRight
        LblExplain2.Left = TxtExplain1.Left + TxtExplain1.Width + ScrRate2 * 150 : LblExplain2.Width = ScrRate2 * 700
        TxtExplain2.Left = LblExplain2.Left + LblExplain2.Width + ScrRate2 * 150 : TxtExplain2.Width = ScrRate2 * 1500
        LblExplain3.TextAlign = ContentAlignment.MiddleRight
        LblExplain3.Left = TxtExplain2.Left + TxtExplain2.Width + ScrRate2 * 150 : LblExplain3.Width = ScrRate2 * 700
        TxtExplain3.Left = LblExplain3.Left + LblExplain3.Width + ScrRate2 * 150 : TxtExplain3.Width = ScrRate2 * 1500
        LblExplain0.ForeColor = Color.Blue
        LblExplain1.ForeColor = Color.Blue
        LblExplain2.ForeColor = Color.Blue
        LblExplain3.ForeColor = Color.Blue
        LblExplain0.Text = "訂單號碼"
        LblExplain1.Text = "第幾筆"
        LblExplain2.Text = "裝幾箱"
        LblExplain3.Text = "1 箱數量"
        TxtExplain0.Text = "必須要輸" : TxtExplain1.Text = "必須要輸"
        TxtExplain2.Text = "選擇性" : TxtExplain3.Text = "選擇性"

        LblExplain19.Visible = True
        LblExplain19.AutoSize = False
        LblExplain19.BackColor = Color.White
        LblExplain19.ForeColor = Color.Red
        LblExplain19.BorderStyle = BorderStyle.FixedSingle
        LblExplain19.Top = ScrRate * 1000
        LblExplain19.Left = PanelExplain.Left
        LblExplain19.Height = ScrRate * 500
        LblExplain19.Width = PanelExplain.Width
        LblExplain19.Text = "3. 五種裝箱方式要如何輸入請點下面的按鈕去看 !!" & vbCr _
            & "4. 輸好後請按 [PageDown] 鍵將你輸入的資料加到裝箱單 !!"

        ' Places pairs 4–11 in two rows of four, at Top 1500 for G1<4 and 1900 otherwise. Columns
        ' are 2200 apart, and each text box sits 1000 right of its label. Example: G1=5 puts
        ' LblExplain9 in the second row at Left 2200.
        For G1 = 0 To 7
            With PanelExplain
                .Controls("LblExplain" & CStr(G1 + 4)).Font = New Drawing.Font("細明體", FontRate * 9)
                .Controls("LblExplain" & CStr(G1 + 4)).Visible = True
                If G1 < 4 Then '[1樣1箱]用01行 ; 4行以後黃色欄位不同不適合秀在這裡
                    .Controls("LblExplain" & CStr(G1 + 4)).Top = ScrRate * 1500
                    .Controls("LblExplain" & CStr(G1 + 4)).Left = ScrRate2 * 2200 * (G1)
                    .Controls("LblExplain" & CStr(G1 + 4)).Height = ScrRate * 250
                    .Controls("LblExplain" & CStr(G1 + 4)).Width = ScrRate2 * 750
                    .Controls("TxtExplain" & CStr(G1 + 4)).Visible = True
                    .Controls("TxtExplain" & CStr(G1 + 4)).Font = New Drawing.Font("細明體", FontRate * 9)
                    .Controls("TxtExplain" & CStr(G1 + 4)).Top = .Controls("LblExplain" & CStr(G1 + 4)).Top
                    .Controls("TxtExplain" & CStr(G1 + 4)).Left = .Controls("LblExplain" & CStr(G1 + 4)).Left + ScrRate2 * 1000
                    .Controls("TxtExplain" & CStr(G1 + 4)).Width = ScrRate2 * 1200
                    .Controls("TxtExplain" & CStr(G1 + 4)).Height = .Controls("LblExplain" & CStr(G1 + 4)).Height
                Else
                    .Controls("LblExplain" & CStr(G1 + 4)).Top = ScrRate * 1900
                    .Controls("LblExplain" & CStr(G1 + 4)).Left = ScrRate2 * 2200 * (G1 - 4)
                    .Controls("LblExplain" & CStr(G1 + 4)).Width = ScrRate2 * 750
                    .Controls("LblExplain" & CStr(G1 + 4)).Height = ScrRate * 250

                    .Controls("TxtExplain" & CStr(G1 + 4)).Visible = True
                    .Controls("TxtExplain" & CStr(G1 + 4)).Font = New Drawing.Font("細明體", FontRate * 9)
                    .Controls("TxtExplain" & CStr(G1 + 4)).Top = .Controls("LblExplain" & CStr(G1 + 4)).Top
                    .Controls("TxtExplain" & CStr(G1 + 4)).Left = .Controls("LblExplain" & CStr(G1 + 4)).Left + ScrRate2 * 1000
                    .Controls("TxtExplain" & CStr(G1 + 4)).Width = ScrRate2 * 1200
                    .Controls("TxtExplain" & CStr(G1 + 4)).Height = .Controls("LblExplain" & CStr(G1 + 4)).Height
                End If
            End With
        Next G1

        LblExplain4.TextAlign = ContentAlignment.MiddleRight : LblExplain5.TextAlign = ContentAlignment.MiddleRight
        LblExplain6.TextAlign = ContentAlignment.MiddleRight : LblExplain7.TextAlign = ContentAlignment.MiddleRight
        LblExplain8.TextAlign = ContentAlignment.MiddleRight : LblExplain9.TextAlign = ContentAlignment.MiddleRight
        LblExplain10.TextAlign = ContentAlignment.MiddleRight : LblExplain11.TextAlign = ContentAlignment.MiddleRight
        LblExplain4.Text = "從哪一箱" : LblExplain5.Text = "到哪一箱" : LblExplain6.Text = "1 箱數量"
        LblExplain7.Text = "一箱淨重" : LblExplain8.Text = "一箱毛重" : LblExplain9.Text = "一箱材積" : LblExplain10.Text = "附加字母"
        LblExplain11.Text = "無用途"
        ' Clears the example fields so that each mode button starts from empty fields 4–11.
        TxtExplain4.Text = "" : TxtExplain5.Text = "" : TxtExplain6.Text = "" : TxtExplain7.Text = ""
        TxtExplain8.Text = "" : TxtExplain9.Text = "" : TxtExplain10.Text = "" : TxtExplain11.Text = ""

        ' Six buttons are placed side by side, 1000 scaled units apart, starting at the panel's
        ' Left.
        For G1 = 0 To 5
            PanelExplain.Controls("BtnExp" & CStr(G1)).Visible = True
            PanelExplain.Controls("BtnExp" & CStr(G1)).Top = ScrRate * 2500
            PanelExplain.Controls("BtnExp" & CStr(G1)).Left = PanelExplain.Left + ScrRate2 * 1000 * G1
            PanelExplain.Controls("BtnExp" & CStr(G1)).Height = ScrRate * 300
            PanelExplain.Controls("BtnExp" & CStr(G1)).Width = ScrRate2 * 1000
        Next G1
        BtnExp0.Text = "1 樣1 箱"
        BtnExp1.Text = "多樣1箱[頭]"
        BtnExp2.Text = "多樣1箱[中]"
        BtnExp3.Text = "多樣1箱[尾]"
        BtnExp4.Text = "1 樣多箱"
        BtnExp5.Text = "回輸入畫面"
    End Sub

    ''' <summary>
    ''' Only hides the panel; the field texts stay as last set.
    ''' </summary>
    Private Sub BtnExp5_Click(sender As Object, e As EventArgs) Handles BtnExp5.Click
        PanelExplain.Visible = False
    End Sub

    ''' <summary>
    ''' Each mode button rewrites example fields 2–9: red marks a field not to enter ("不-要-輸") and
    ''' black marks one to fill. Fields 10 and 11 are not touched. For one item in one box, only the
    ''' end-box field is excluded.
    ''' </summary>
    Private Sub BtnExp0_Click(sender As Object, e As EventArgs) Handles BtnExp0.Click
        TxtExplain2.ForeColor = Color.Black
        TxtExplain3.ForeColor = Color.Black
        TxtExplain4.ForeColor = Color.Black
        TxtExplain5.ForeColor = Color.Red
        TxtExplain6.ForeColor = Color.Black
        TxtExplain7.ForeColor = Color.Black
        TxtExplain8.ForeColor = Color.Black
        TxtExplain9.ForeColor = Color.Black
        TxtExplain2.Text = "可以輸 1"
        TxtExplain3.Text = "可輸數量"
        TxtExplain4.Text = "輸箱號"
        TxtExplain5.Text = "不-要-輸"
        TxtExplain6.Text = "輸數量"
        TxtExplain7.Text = "輸淨重"
        TxtExplain8.Text = "輸毛重"
        TxtExplain9.Text = "輸材積"
    End Sub

    ''' <summary>
    ''' For the first box of a multi-item box, the end box and the three weight and measurement
    ''' fields are excluded; box number and quantity are still entered.
    ''' </summary>
    Private Sub BtnExp1_Click(sender As Object, e As EventArgs) Handles BtnExp1.Click
        TxtExplain2.ForeColor = Color.Black
        TxtExplain3.ForeColor = Color.Black
        TxtExplain4.ForeColor = Color.Black
        TxtExplain5.ForeColor = Color.Red
        TxtExplain6.ForeColor = Color.Black
        TxtExplain7.ForeColor = Color.Red
        TxtExplain8.ForeColor = Color.Red
        TxtExplain9.ForeColor = Color.Red
        TxtExplain2.Text = "可以輸 1"
        TxtExplain3.Text = "可輸數量"
        TxtExplain4.Text = "輸箱號"
        TxtExplain5.Text = "不-要-輸"
        TxtExplain6.Text = "輸數量"
        TxtExplain7.Text = "不-要-輸"
        TxtExplain8.Text = "不-要-輸"
        TxtExplain9.Text = "不-要-輸"
    End Sub

    ''' <summary>
    ''' For a middle item of a multi-item box, only the quantity field is entered.
    ''' </summary>
    Private Sub BtnExp2_Click(sender As Object, e As EventArgs) Handles BtnExp2.Click
        TxtExplain2.ForeColor = Color.Red
        TxtExplain3.ForeColor = Color.Red
        TxtExplain4.ForeColor = Color.Red
        TxtExplain5.ForeColor = Color.Red
        TxtExplain6.ForeColor = Color.Black
        TxtExplain7.ForeColor = Color.Red
        TxtExplain8.ForeColor = Color.Red
        TxtExplain9.ForeColor = Color.Red
        TxtExplain2.Text = "不-要-輸"
        TxtExplain3.Text = "不-要-輸"
        TxtExplain4.Text = "不-要-輸"
        TxtExplain5.Text = "不-要-輸"
        TxtExplain6.Text = "輸數量"
        TxtExplain7.Text = "不-要-輸"
        TxtExplain8.Text = "不-要-輸"
        TxtExplain9.Text = "不-要-輸"
    End Sub

    ''' <summary>
    ''' For the last item of a multi-item box, quantity plus net weight, gross weight and
    ''' measurement are entered, and all box-range fields are excluded.
    ''' </summary>
    Private Sub BtnExp3_Click(sender As Object, e As EventArgs) Handles BtnExp3.Click
        TxtExplain2.ForeColor = Color.Red
        TxtExplain3.ForeColor = Color.Red
        TxtExplain4.ForeColor = Color.Red
        TxtExplain5.ForeColor = Color.Red
        TxtExplain6.ForeColor = Color.Black
        TxtExplain7.ForeColor = Color.Black
        TxtExplain8.ForeColor = Color.Black
        TxtExplain9.ForeColor = Color.Black
        TxtExplain2.Text = "不-要-輸"
        TxtExplain3.Text = "不-要-輸"
        TxtExplain4.Text = "不-要-輸"
        TxtExplain5.Text = "不-要-輸"
        TxtExplain6.Text = "輸數量"
        TxtExplain7.Text = "輸淨重"
        TxtExplain8.Text = "輸毛重"
        TxtExplain9.Text = "輸材積"
    End Sub

End Class
