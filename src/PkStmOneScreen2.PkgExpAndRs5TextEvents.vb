' Handles the packing-list screen's merge-mode toggle, keyboard movement across the seven Rs5Text
' boxes, the roll-up of carton counts, weights and measures in ShowNowPkPi, and the help panel.
' The Rs5Text click and KeyDown handlers share T1 as the index of the box holding focus.
' ShowNowPkPi opens Rs1 and Rs5 only when their RsOp flags are not "Y". It then walks Rs1 row by
' row, writing totals and per-row carton counts back. After each row it calls JudgeEachPkgType,
' then requeries and re-seeks by ITMREC to carry on. BtnPkgExp_Click lays out PanelExplain and
' swaps ExpFont, and BtnExp5 hides the panel again.
Imports ADODB
Imports JRO


Partial Public Class PkStmOneScreen2
    Inherits Form

    ''' <summary>
    ''' Flips BeginEndMerge between "Y" and anything else, so an empty or unset value counts as off
    ''' and the first click turns merge mode on. Both branches enable BtnChRs5Size and set
    ''' NowOPerType to "PI". Only the caption and colour show which mode is active.
    ''' </summary>
    Private Sub BtnMerge_Click(sender As Object, e As EventArgs) Handles BtnMerge.Click
        If BeginEndMerge <> "Y" Then
            BeginEndMerge = "Y"

            BtnChRs5Size.Enabled = True
            BtnMerge.ForeColor = Color.Red
            BtnMerge.Text = "併箱模式"
            NowOPerType = "PI"

        Else
            BeginEndMerge = "N"
            BtnChRs5Size.Enabled = True
            BtnMerge.ForeColor = Color.Black
            BtnMerge.Text = "非併箱"
            NowOPerType = "PI"

        End If
    End Sub

    ''' <summary>
    ''' Each click handler stores the clicked box's index (0 to 6, the last digit of its name) in
    ''' T1, because the shared KeyDown handler moves focus from T1 rather than from sender.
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
    ''' Enter and Down move to the next box, and Up moves to the previous one. At the ends, Enter on
    ''' the last box wraps to Rs5Text10, Down stays on Rs5Text16, and Up stays on Rs5Text10. T1 is
    ''' updated with every move so it keeps pointing at the focused box.
    ''' </summary>
    Private Sub Rs5Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Rs5Text10.KeyDown, Rs5Text11.KeyDown, Rs5Text12.KeyDown, Rs5Text13.KeyDown, Rs5Text14.KeyDown, Rs5Text15.KeyDown, Rs5Text16.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If T1 < 6 Then
                ' & binds more loosely than +, so the index is added first. For example, T1 = 2
                ' looks up "Rs5Text13".
                PanelRs5Pi.Controls("Rs5Text1" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Rs5Text10.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                PanelRs5Pi.Controls("Rs5Text1" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Rs5Text10.Focus()
                T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 6 Then
                PanelRs5Pi.Controls("Rs5Text1" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Rs5Text16.Focus()
                T1 = 6
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the packing totals from Rs1 and then refreshes the main display.
    ''' </summary>
    Public Sub ShowNowPkPi()

        Dim L1 As Integer
        For L1 = 0 To 10
            LblExp(L1).Visible = False
        Next
        BtnRtnToChoPi.Visible = False
        LblPkStatu.Visible = False
        ' PKNO is PKTRN with HeadPino appended.
        ExpTableStru.PKNO = ExpTableStru.PKTRN & HeadPino

        If RsOp1 <> "Y" Then CallRs1Pk()
        If RsOp5 <> "Y" Then CallRs5PiFile()
        ' When WrongQty is "Y", connections are closed and the form hands over to EXPALL, and none
        ' of the totalling below runs.
        If WrongQty = "Y" Then
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If

        ' PKRCN numbers the rows from 1 and is written to ITMREC. It is also the key used to find
        ' the row again after each requery.
        PKRCN = 1
        TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
        LASTPKG = 0
        ' An empty recordset skips the loop entirely, leaving all totals at 0.
        If Not Rs1.EOF And Not Rs1.BOF Then

            Dim ClNO As Integer
            Dim ClDf As Integer
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' Replaces every DBNull field in the current row before the sums below compare
                ' fields with 0. Only adVarWChar fields get ""; every other type gets 0. Each
                ' replacement is saved at once with Update.
                ClDf = Rs1.Fields.Count - 1
                For ClNO = 0 To ClDf
                    With Rs1
                        If IsDBNull(.Fields(ClNO).Value) Then
                            If .Fields(ClNO).Type = DataTypeEnum.adVarWChar Then
                                Rs1.Fields(ClNO).Value = ""
                            Else
                                Rs1.Fields(ClNO).Value = 0
                            End If
                            Rs1.Update()
                        End If

                    End With
                Next
                Me.Text = "統計材積重量...."
                PkTailChr = Rs1.Fields("PKTL").Value
                ' Zero values are skipped, so they leave the totals unchanged.
                If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                ' A box range counts PK2 - PK1 + 1 cartons. For example, PK1 = 5 and PK2 = 8 adds
                ' 4 to TTPKG, sets CTN1 to 4 and sets LASTPKG to 8. With only PK1 set, the row is
                ' one carton. With PK1 = 0, nothing is counted and CTN1 is left unchanged.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                    Rs1.Fields("CTN1").Value = (Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value) + 1
                    LASTPKG = Rs1.Fields("PK2").Value
                Else
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1.Fields("CTN1").Value = 1
                        LASTPKG = Rs1.Fields("PK1").Value
                    End If
                End If

                ' The row's sequence number is saved before JudgeEachPkgType runs, so the row can
                ' be located again afterwards.
                Rs1.Fields("ITMREC").Value = PKRCN
                Rs1.Update()

                ' -------Rs1資料寫入完成--開始依包裝種類及Size在材積重量依品號來滾計------
                JudgeEachPkgType()

                ' After JudgeEachPkgType, Rs1 is requeried and re-positioned with the ITMREC index
                ' on the row numbered PKRCN. MoveNext then steps to the following row. If the seek
                ' lands on EOF, the loop stops.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKRCN, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                Else
                    Exit Do
                End If
                PKRCN = PKRCN + 1
            Loop

        End If
        ' -----------以上已將數量/材積/重量滾出來寫入Rs1這個DB內---------
        ShowMain()
        ' The LblExp labels are hidden again after ShowMain.
        Dim S1 As Integer
        For S1 = 0 To 10
            LblExp(S1).Visible = False
        Next
        BtnShowPi.Enabled = True
        BtnChRs1Size.Enabled = True
        ' PkItemChoose runs while TxtR1Show is "PKAM". Afterwards TxtR1Show is left at "ODAM" and
        ' BeginShowRs5 is set to "Y".
        TxtR1Show = "PKAM" : BeginShowRs1 = "Y"
        PkItemChoose()
        TxtR1Show = "ODAM" : BeginShowRs5 = "Y"
        ' BtnChRs5Size is disabled only in "PK" mode; any other NowOPerType enables it.
        If NowOPerType = "PK" Then
            BtnChRs5Size.Enabled = False
        Else
            BtnChRs5Size.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Holds the font shared by the explain labels and text boxes, so the next click can replace it
    ''' and dispose the previous one.
    ''' </summary>
    Private ExpFont As Font

    Private Sub BtnPkgExp_Click(sender As Object, e As EventArgs) Handles BtnPkgExp.Click
        ' The previous font is kept here and disposed only at the end, after every LblExplain and
        ' TxtExplain from 0 to 18 has been switched to the new font.
        Dim OldFont As Font = ExpFont
        ' The point size scales with FontRate; for example, FontRate = 1.25 gives 10 pt.
        ExpFont = New Font("細明體", FontRate * 8)
        PanelExplain.Visible = True
        PanelExplain.BackColor = Color.Azure
        ' Vertical sizes are multiplied by ScrRate and horizontal ones by ScrRate2. For example,
        ' ScrRate = 0.1 leaves a 30-pixel gap below PanelText2.
        PanelExplain.Top = PanelText2.Top + PanelText2.Height + 300 * ScrRate
        PanelExplain.Left = PanelText2.Left
        PanelExplain.Width = 9600 * ScrRate2
        PanelExplain.Height = 3000 * ScrRate
        LblExplain20.Visible = True
        LblExplain20.AutoSize = False
        LblExplain20.BackColor = Color.White
        LblExplain20.ForeColor = Color.Red
        LblExplain20.BorderStyle = BorderStyle.FixedSingle
        LblExplain20.Top = 100 * ScrRate
        LblExplain20.Left = PanelExplain.Left
        LblExplain20.Height = 1000 * ScrRate
        LblExplain20.Width = PanelExplain.Width
        LblExplain20.Text = "1. 上面這個輸入畫面分成兩個部分. 左邊畫面是 當你點選 [加項] 或 [插項] 時才會用到, [修改]或[刪項]是不會用到的 !" &
                            vbCr & "2. 右邊這個畫面則是都會用到的畫面. 當選[加項]或[插項]時, 有下列五種裝箱方式可告訴你如何輸入. 請點進去看 ! " &
                            vbCr & "3. 如果你選的是[系統加箱號], 當你輸入[裝幾箱]時, 系統會幫你填從哪一箱到哪箱的箱號, 也會幫你填上標準包裝[材積重量 !" &
                            vbCr & "   如果選[手動加箱號]就不會幫你自動加箱號以及材積重量. 要由你自己輸入 ! " &
                            vbCr & "裝箱單五種輸入方式一定要遵守規則, 不然印表及轉EXCEL時可能會出現看不懂的狀況 !!"


        ' First column, indices 0 to 3, row by row. Top is 1200·ScrRate + 250·ScrRate·row; for
        ' example, ScrRate = 0.1 and LOP1 = 2 gives 120 + 50 = 170.
        For LOP1 = 0 To 3
            PanelExplain.Controls("LblExplain" & LOP1).Visible = True
            PanelExplain.Controls("LblExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("LblExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * LOP1
            PanelExplain.Controls("LblExplain" & LOP1).Left = PanelExplain.Left
            PanelExplain.Controls("LblExplain" & LOP1).Height = 200 * ScrRate
            PanelExplain.Controls("LblExplain" & LOP1).Width = 550 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Visible = True
            PanelExplain.Controls("TxtExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("TxtExplain" & LOP1).Top = PanelExplain.Controls("LblExplain" & LOP1).Top
            PanelExplain.Controls("TxtExplain" & LOP1).Left = PanelExplain.Left + 550 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Width = 1300 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Height = 200 * ScrRate

        Next

        ' Second column, indices 4 to 7. Subtracting 4 restarts the rows at the same Top values as
        ' the first column.
        For LOP1 = 4 To 7
            PanelExplain.Controls("LblExplain" & LOP1).Visible = True
            PanelExplain.Controls("LblExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("LblExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 4)
            PanelExplain.Controls("LblExplain" & LOP1).Left = PanelExplain.Left + 1900 * ScrRate2
            PanelExplain.Controls("LblExplain" & LOP1).Height = 200 * ScrRate
            PanelExplain.Controls("LblExplain" & LOP1).Width = 600 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Visible = True
            PanelExplain.Controls("TxtExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("TxtExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 4)
            PanelExplain.Controls("TxtExplain" & LOP1).Left = PanelExplain.Left + 2500 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Width = 1300 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Height = 200 * ScrRate
        Next
        ' Third column, indices 8 to 10, also starting at row 0. Its text boxes are narrower (600
        ' instead of 1300).
        For LOP1 = 8 To 10
            PanelExplain.Controls("LblExplain" & LOP1).Visible = True
            PanelExplain.Controls("LblExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("LblExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 8)
            PanelExplain.Controls("LblExplain" & LOP1).Left = PanelExplain.Left + 3900 * ScrRate2
            PanelExplain.Controls("LblExplain" & LOP1).Height = 200 * ScrRate
            PanelExplain.Controls("LblExplain" & LOP1).Width = 600 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Visible = True
            PanelExplain.Controls("TxtExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("TxtExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 8)
            PanelExplain.Controls("TxtExplain" & LOP1).Left = PanelExplain.Left + 4500 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Width = 600 * ScrRate2
            PanelExplain.Controls("TxtExplain" & LOP1).Height = 200 * ScrRate
        Next
        ' Only labels 0 to 7 are blue; labels 8 to 10 keep their existing colour.
        LblExplain0.ForeColor = Color.Blue
        LblExplain1.ForeColor = Color.Blue
        LblExplain2.ForeColor = Color.Blue
        LblExplain3.ForeColor = Color.Blue
        LblExplain4.ForeColor = Color.Blue
        LblExplain5.ForeColor = Color.Blue
        LblExplain6.ForeColor = Color.Blue
        LblExplain7.ForeColor = Color.Blue

        LblExplain0.Text = "訂單號碼"
        LblExplain1.Text = "第幾筆"
        LblExplain2.Text = "原廠編號"
        LblExplain3.Text = "公司編號"
        LblExplain4.Text = "客戶編號"
        LblExplain5.Text = "工廠編號"
        LblExplain6.Text = "有幾箱貨"
        LblExplain7.Text = "1 箱數量"
        LblExplain8.Text = "訂購數量"
        LblExplain9.Text = "已出數量"
        LblExplain10.Text = "未出數量"

        TxtExplain0.Text = "必須要輸"
        TxtExplain1.Text = "筆號"
        TxtExplain2.Text = "到"
        TxtExplain3.Text = "工廠編號"
        TxtExplain4.Text = "只要輸 1"
        TxtExplain5.Text = "個就好  "
        TxtExplain6.Text = "選系統加箱號"
        TxtExplain7.Text = "才有作用"
        TxtExplain8.Text = "參考用"
        TxtExplain9.Text = "參考用"
        TxtExplain10.Text = "參考用"
        TxtExplain0.BackColor = Color.Yellow
        TxtExplain1.BackColor = Color.Yellow
        TxtExplain2.BackColor = Color.Yellow
        TxtExplain3.BackColor = Color.Yellow
        TxtExplain4.BackColor = Color.Yellow
        TxtExplain5.BackColor = Color.Yellow
        TxtExplain6.BackColor = Color.LightGreen
        TxtExplain7.BackColor = Color.LightGreen
        '-----------------------
        For LOP1 = 11 To 18
            PanelExplain.Controls("LblExplain" & LOP1).Font = ExpFont
            PanelExplain.Controls("LblExplain" & LOP1).Visible = True
            ' Indices 11 to 14 fill a fourth column (rows 0 to 3), and 15 to 18 fill a fifth
            ' column starting again at row 0 (LOP1 = 15 gives row 0). Unlike the first three
            ' columns, these Left values do not add PanelExplain.Left.
            If LOP1 <= 14 Then
                PanelExplain.Controls("LblExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 11)
                PanelExplain.Controls("LblExplain" & LOP1).Left = 5200 * ScrRate2
                PanelExplain.Controls("LblExplain" & LOP1).Height = 250 * ScrRate
                PanelExplain.Controls("LblExplain" & LOP1).Width = 750 * ScrRate2
                PanelExplain.Controls("TxtExplain" & LOP1).Visible = True
                PanelExplain.Controls("TxtExplain" & LOP1).Font = ExpFont
                PanelExplain.Controls("TxtExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 11)
                PanelExplain.Controls("TxtExplain" & LOP1).Left = 6000 * ScrRate2
                PanelExplain.Controls("TxtExplain" & LOP1).Width = 800 * ScrRate2
                PanelExplain.Controls("TxtExplain" & LOP1).Height = 200 * ScrRate
            Else
                PanelExplain.Controls("LblExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 15)
                PanelExplain.Controls("LblExplain" & LOP1).Left = 7000 * ScrRate2
                PanelExplain.Controls("LblExplain" & LOP1).Width = 750 * ScrRate2
                PanelExplain.Controls("LblExplain" & LOP1).Height = 200 * ScrRate
                PanelExplain.Controls("TxtExplain" & LOP1).Visible = True
                PanelExplain.Controls("TxtExplain" & LOP1).Font = ExpFont
                PanelExplain.Controls("TxtExplain" & LOP1).Top = 1200 * ScrRate + 250 * ScrRate * (LOP1 - 15)
                PanelExplain.Controls("TxtExplain" & LOP1).Left = 7800 * ScrRate2
                PanelExplain.Controls("TxtExplain" & LOP1).Width = 800 * ScrRate2
                PanelExplain.Controls("TxtExplain" & LOP1).Height = 200 * ScrRate
            End If
        Next
        LblExplain11.TextAlign = ContentAlignment.MiddleRight
        LblExplain12.TextAlign = ContentAlignment.MiddleRight
        LblExplain13.TextAlign = ContentAlignment.MiddleRight
        LblExplain14.TextAlign = ContentAlignment.MiddleRight
        LblExplain15.TextAlign = ContentAlignment.MiddleRight
        LblExplain16.TextAlign = ContentAlignment.MiddleRight
        LblExplain17.TextAlign = ContentAlignment.MiddleRight
        LblExplain18.TextAlign = ContentAlignment.MiddleRight
        LblExplain11.Text = "從哪一箱"
        LblExplain12.Text = "到哪一箱"
        LblExplain13.Text = "1 箱數量"
        LblExplain14.Text = "一箱淨重"
        LblExplain15.Text = "一箱毛重"
        LblExplain16.Text = "一箱材積"
        LblExplain17.Text = "附加字母"
        LblExplain18.Text = "無用途"

        ' Six equal buttons are placed side by side. For example, LOP1 = 3 gives Left =
        ' PanelExplain.Left + 3000·ScrRate2.
        For LOP1 = 0 To 5
            PanelExplain.Controls("BtnExp" & LOP1).Visible = True
            PanelExplain.Controls("BtnExp" & LOP1).Top = 2500 * ScrRate
            PanelExplain.Controls("BtnExp" & LOP1).Left = PanelExplain.Left + 1000 * ScrRate2 * LOP1
            PanelExplain.Controls("BtnExp" & LOP1).Height = 300 * ScrRate
            PanelExplain.Controls("BtnExp" & LOP1).Width = 1000 * ScrRate2
        Next

        BtnExp5.BackColor = Color.Yellow
        BtnExp5.ForeColor = Color.Red
        BtnExp0.Text = "1 樣1 箱"
        BtnExp1.Text = "多樣1箱[頭]"
        BtnExp2.Text = "多樣1箱[中]"
        BtnExp3.Text = "多樣1箱[尾]"
        BtnExp4.Text = "1 樣多箱"
        BtnExp5.Text = "回輸入畫面"
        ' The old font is disposed only once nothing above still has it assigned; on the first
        ' click there is none to dispose.
        If OldFont IsNot Nothing Then OldFont.Dispose()
    End Sub

    ''' <summary>
    ''' Only hides the panel. Its controls keep their layout and ExpFont stays alive until the next
    ''' BtnPkgExp click replaces it.
    ''' </summary>
    Private Sub BtnExp5_Click(sender As Object, e As EventArgs) Handles BtnExp5.Click
        PanelExplain.Visible = False
    End Sub

End Class
