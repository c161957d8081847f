' Builds a second-level menu for this form. Depending on the shared mode flags Para (NOCMB or CMB)
' and PIQT, it either lays out a grid of command buttons and refreshes the data grid, or captures
' the current record's PI number, closes the open recordset and possibly its connection, closes
' this form and opens ExpOrigin. Button positions come from the screen scale factors ScrRate and
' ScrRate2, and the buttons are found by composed name in Me.Controls. State moves through shared
' fields such as PINO, PKNO, PRTFORM, Cmd1Trn and Dgd3SQL, and Rs2 or Rs7 must be open on a
' current record before a hand-off branch runs.
Imports ADODB
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    '2008/4/17
    '---------------------- B60500 程式區 ----------------------
    '**************************************************************************************************
    '* Form         : ExpPkStm                                                         *
    '* Descript     : 出口外銷簽審發票-產品使用清單                                    *
    '* Create Date  : 91/03/07                                                         *
    '* Modify Date  : 92/10/02                                                         *
    '* Register   :                                    *
    '**************************************************************************************************
    ' 項次|修改日期  |修改人員|         修改摘要                    |註解
    '---------------------------------------------------------------------------------------------------

    '第二層選單
    '-----------------------------------------------------
    Sub SecondMenu()

        ' Both hide routines run before any branch. Each branch below then makes visible the
        ' buttons it lays out itself.
        Call ControlHide()
        Call ControlHide2()
        Dgd3SQL2 = "N"
        ' The form is pinned to the top-left corner and sized to 8000 by 10000 units, scaled by
        ' ScrRate vertically and ScrRate2 horizontally. The same factors scale every button
        ' position below.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000

        '不連串
        If Para = "NOCMB" Then
            '出口押匯單
            If PIQT = "DOCA" Then
                Cmd1Trn = "1"
                ' Loop index 0 to 9 builds the names Cmd10 through Cmd19 for the top row. Each
                ' button is 9600/10 = 960 units wide before scaling, so index 3 sits at Left =
                ' ScrRate2 * 2880, and the ten buttons span 9600 units.
                For CmdCont1 = 0 To 9
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 0
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * CmdCont1 * 9600 / 10
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 10
                Next CmdCont1
                Cmd10.Text = "修改編號"
                Cmd11.Text = "修改單價"
                Cmd12.Text = "改押匯品名"
                Cmd13.Text = "改CBC品名"
                Cmd14.Text = "改PI品名"
                Cmd15.Text = "改訂單品名"
                Cmd16.Text = "%算押匯價"
                Cmd17.Text = "%算CBC價"
                Cmd18.Text = "押匯照PI品名"
                Cmd19.Text = "CBC照PI品名"
                ' Indices 10 to 19 concatenate to Cmd110 through Cmd119, a separate set from Cmd10
                ' to Cmd19. They go on a second row at Top 310, just below the 300-high first row,
                ' and subtracting 10 restarts their Left offsets at zero.
                For CmdCont1 = 10 To 19
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 310
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * (CmdCont1 - 10) * 9600 / 10
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 10
                Next CmdCont1
                ' Cmd110's caption depends on CaseType: RT gets the NCM caption, and every other
                ' case type gets the CCC CODE caption.
                If CaseType = "RT" Then
                    Cmd110.Text = "輸 NCM "
                Else
                    Cmd110.Text = "輸CCC CODE"
                End If
                ' The tariff/index caption appears just for STA, STB and STM. Other case types get
                ' an empty caption, but the button stays visible.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd111.Text = "稅則,索引"
                Else
                    Cmd111.Text = ""
                End If
                Cmd112.Text = "CBC照訂單品名"
                Cmd113.Text = "押匯照訂單品名"
                Cmd114.Text = ""
                Cmd115.Text = ""
                Cmd116.Text = ""
                Cmd117.Text = ""
                Cmd118.Text = ""
                Cmd119.Text = "結   束"
                CallFile()
                ' Each grid mode stores its own key in Dgd3SQL right before calling Dgd3Refresh.
                ' Dgd3SQL2 was reset to N at the top of this method.
                Dgd3SQL = "NOCMB-DOCA" '2008/4/17 ADD 
                Call Dgd3Refresh()
            End If
            '--------------------原產地證明書-----------------------
            If PIQT = "XLSCBC" Then
                ' The PI number is read before Rs2.Close, while the recordset is still open on its
                ' current row. PRTFORM keeps the hand-off mode in shared state after this form
                ' closes.
                PINO = Rs2.Fields("PINUMBER").Value
                PRTFORM = "XLSCBC" '這裡是原產地用到的=XLSCBC
                Rs2.Close()
                ' Conn2 stays open when GoVer is LOCAL or AZURE and is closed for any other value.
                ' RsOp2 is set to N to match the closed Rs2.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"

                ' This form is closed before ExpOrigin is shown, so the hand-off leaves this menu
                ' entirely.
                Me.Close()
                Call ExpOrigin.Show()
            End If
            ' SO and INSU hand off the same way XLSCBC does, but just when CaseType is RT. For
            ' other case types, these modes set up nothing after the hide routines.
            If PIQT = "SO" Then
                If CaseType = "RT" Then
                    PINO = Rs2.Fields("PINUMBER").Value
                    PRTFORM = "SO"
                    Rs2.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn2.Close()
                    End If
                    RsOp2 = "N"
                    Me.Close()
                    Call ExpOrigin.Show()
                End If
            End If

            If PIQT = "INSU" Then
                If CaseType = "RT" Then
                    PINO = Rs2.Fields("PINUMBER").Value
                    PRTFORM = "INSU"
                    Rs2.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn2.Close()
                    End If
                    RsOp2 = "N"
                    Me.Close()
                    Call ExpOrigin.Show()
                End If
            End If
            ' PkBthChoose runs before the layout, so its work is finished before the grid refresh
            ' at the end of this branch.
            If PIQT = "PKGA" Then
                'BthChoose 從b統計錄中 分出訂單國家not in表內批號 to b統計錄L
                Call PkBthChoose()

                Cmd1Trn = "1"
                ' Packing modes use a three-column, two-row grid. Each button is 9600/3 = 3200
                ' units wide, so Cmd11 sits at Left = ScrRate2 * 3200 and Cmd12 at ScrRate2 *
                ' 6400.
                For CmdCont1 = 0 To 2
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 0
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * CmdCont1 * 9600 / 3
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 3
                Next CmdCont1

                ' The two packing actions get captions just for STA, STB and STM. For other case
                ' types, the three top buttons stay visible with empty captions.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd10.Text = "出貨不出貨F2"
                    Cmd11.Text = "不出貨移到別批"
                    Cmd12.Text = ""
                Else
                    Cmd10.Text = ""
                    Cmd11.Text = ""
                    Cmd12.Text = ""
                End If

                ' Indices 3 to 5 give Cmd13 to Cmd15 on the second row. Subtracting 3 resets the
                ' Left offset, so Cmd13 lines up under Cmd10.
                For CmdCont1 = 3 To 5
                    '3/6
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 310
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * (CmdCont1 - 3) * 9600 / 3
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 3
                Next CmdCont1


                If CaseType = "RT" Then
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                Else
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                End If

                Cmd15.Text = "結    束"

                ' This branch refreshes the grid without calling CallFile first, unlike PKREMARK
                ' and INVEDIT.
                Dgd3SQL = "NOCMB-PKGA" '2008/4/17 ADD
                Call Dgd3Refresh()

            End If

            If PIQT = "PKREMARK" Then
                'BthChoose 從b統計錄中 分出訂單國家not in表內批號 to b統計錄L
                Call PkBthChoose()

                Cmd1Trn = "1"
                For CmdCont1 = 0 To 2
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 0
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * CmdCont1 * 9600 / 3
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 3
                Next CmdCont1

                Cmd10.Text = "儲存一筆"
                Cmd11.Text = ""
                Cmd12.Text = ""

                For CmdCont1 = 3 To 5
                    '3/6
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 310
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * (CmdCont1 - 3) * 9600 / 3
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 3
                Next CmdCont1

                If CaseType = "RT" Then
                    Cmd13.Text = ""
                    Cmd14.Text = ""
                Else
                    ' The cross-department caption on Cmd13 is shown for every case type except
                    ' RT.
                    Cmd13.Text = "調別張訂單PACKING[跨部門]"
                    Cmd14.Text = ""
                End If
                Cmd15.Text = "結    束"
                CallFile()
                Dgd3SQL = "NOCMB-PKREMARK" '2008/4/10
                Call Dgd3Refresh()

            End If
            ' INVEDIT uses the same two-row, ten-column layout and captions as DOCA. It adds a
            ' PkBthChoose call first and gives Cmd114 a caption when CaseType is RT.
            If PIQT = "INVEDIT" Then
                'BthChoose 從b統計錄中 分出訂單國家not in表內批號 to b統計錄L
                Call PkBthChoose()

                Cmd1Trn = "1"
                For CmdCont1 = 0 To 9
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 0
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * CmdCont1 * 9600 / 10
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 10
                Next CmdCont1
                Cmd10.Text = "修改編號"
                Cmd11.Text = "修改單價"
                Cmd12.Text = "改押匯品名"
                Cmd13.Text = "改CBC品名"
                Cmd14.Text = "改PI品名"
                Cmd15.Text = "改訂單品名"
                Cmd16.Text = "%算押匯價"
                Cmd17.Text = "%算CBC價"
                Cmd18.Text = "押匯照PI品名"
                Cmd19.Text = "CBC照PI品名"
                For CmdCont1 = 10 To 19
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 310
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * (CmdCont1 - 10) * 9600 / 10
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 10
                Next CmdCont1
                If CaseType = "RT" Then
                    Cmd110.Text = "輸 NCM "
                Else
                    Cmd110.Text = "輸CCC CODE"
                End If
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd111.Text = "稅則,索引"
                Else
                    Cmd111.Text = ""
                End If
                Cmd112.Text = "CBC照訂單品名"
                Cmd113.Text = "押匯照訂單品名"
                If CaseType = "RT" Then
                    Cmd114.Text = "改押匯資料"
                Else
                    Cmd114.Text = ""
                End If
                Cmd115.Text = ""
                Cmd116.Text = ""
                Cmd117.Text = ""
                Cmd118.Text = ""
                Cmd119.Text = "結   束"
                CallFile()
                Dgd3SQL = "NOCMB-INVEDIT" '2008/4/17 ADD 
                Call Dgd3Refresh()
            End If
        End If '非串聯
        ' Para is tested in a separate If rather than an ElseIf. Because NOCMB and CMB are
        ' distinct values, at most one of the two blocks runs.
        If Para = "CMB" Then '串聯
            ' CMBINV repeats the INVEDIT layout and captions, but stores the grid key CMB-INVEDIT.
            If PIQT = "CMBINV" Then
                Cmd1Trn = "1"
                For CmdCont1 = 0 To 9
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 0
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * CmdCont1 * 9600 / 10
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 10
                Next CmdCont1
                Cmd10.Text = "修改編號"
                Cmd11.Text = "修改單價"
                Cmd12.Text = "改押匯品名"
                Cmd13.Text = "改CBC品名"
                Cmd14.Text = "改PI品名"
                Cmd15.Text = "改訂單品名"
                Cmd16.Text = "%算押匯價"
                Cmd17.Text = "%算CBC價"
                Cmd18.Text = "押匯照PI品名"
                Cmd19.Text = "CBC照PI品名"
                For CmdCont1 = 10 To 19
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Visible = True
                    Me.Controls("Cmd1" & CmdCont1).Top = ScrRate * 310
                    Me.Controls("Cmd1" & CmdCont1).Left = ScrRate2 * (CmdCont1 - 10) * 9600 / 10
                    Me.Controls("Cmd1" & CmdCont1).Height = ScrRate * 300
                    Me.Controls("Cmd1" & CmdCont1).Width = ScrRate2 * 9600 / 10
                Next CmdCont1
                If CaseType = "RT" Then
                    Cmd110.Text = "輸 NCM "
                Else
                    Cmd110.Text = "輸CCC CODE"
                End If
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd111.Text = "稅則,索引"
                Else
                    Cmd111.Text = ""
                End If
                Cmd112.Text = "CBC照訂單品名"
                Cmd113.Text = "押匯照訂單品名"
                If CaseType = "RT" Then
                    Cmd114.Text = "改押匯資料"
                Else
                    Cmd114.Text = ""
                End If
                Cmd115.Text = ""
                Cmd116.Text = ""
                Cmd117.Text = ""
                Cmd118.Text = ""
                Cmd119.Text = "結   束"
                CallFile()
                Dgd3SQL = "CMB-INVEDIT"
                Call Dgd3Refresh()
            End If

            If PIQT = "CMBSO" Then
                If CaseType = "RT" Then
                    ' Combined modes read from Rs7 instead of Rs2. PKNO is the trimmed BTH01 value
                    ' followed directly by the PI number, so spaces around BTH01 never end up
                    ' between the two parts.
                    PINO = Rs7.Fields("PI01").Value
                    PKNO = Trim(Rs7.Fields("BTH01").Value) & PINO
                    PRTFORM = "CMBSO"
                    Rs7.Close()
                    ' As with Conn2, Conn7 is left open for LOCAL and AZURE. RsOp7 is set to N
                    ' after Rs7 is closed.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn7.Close()
                    End If
                    RsOp7 = "N"

                    Me.Close()
                    Call ExpOrigin.Show()
                End If
            End If

            ' CMBINSU differs from CMBSO only in the PRTFORM value it leaves in shared state
            ' before ExpOrigin opens.
            If PIQT = "CMBINSU" Then
                If CaseType = "RT" Then
                    PINO = Rs7.Fields("PI01").Value
                    PKNO = Trim(Rs7.Fields("BTH01").Value) & PINO
                    PRTFORM = "CMBINSU"
                    Rs7.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        Conn7.Close()
                    End If
                    RsOp7 = "N"

                    Me.Close()
                    Call ExpOrigin.Show()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clicking the array button hands all the work to FormReNew.
    ''' </summary>
    Private Sub CmdAray1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAray1.Click
        '重新建表
        Call FormReNew()
    End Sub

End Class
