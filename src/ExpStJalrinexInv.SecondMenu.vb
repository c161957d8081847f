' Handles the merged-order ("CMB") print buttons and builds the second-level button menu of this
' export form. In merged mode, Cmd015 to Cmd017 copy PI01 and BTH01 from the current Rs7 row into
' shared globals and set a PRTFORM code. They then close the Rs1 and Rs7 pairs and this form and
' show the next form, so those globals are what passes to that form. SecondMenu reads Para, PIQT
' and CaseType, sizes the form, lays out buttons Cmd20 to Cmd29 in a grid scaled by ScrRate and
' ScrRate2, and sets their captions. For PIQT "XLSCBC" it hands straight off to ExpOrigin instead.
' Each RsOpN flag is set to "N" whenever its recordset and connection are closed.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cmd26 to Cmd29 are positioned by SecondMenu only in the two-row, five-column layouts.
    ''' </summary>
    Friend WithEvents Cmd26 As System.Windows.Forms.Button
    Friend WithEvents Cmd27 As System.Windows.Forms.Button
    Friend WithEvents Cmd28 As System.Windows.Forms.Button
    Friend WithEvents Cmd29 As System.Windows.Forms.Button

    '一般是 內銷特別加重項目選擇, JALRINEX 列印選擇 匯 列印選擇
    Private Sub Cmd015_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd015.Click
        ' The handlers act only in merged mode; with any other Para the click does nothing.
        If Para = "CMB" Then

            ' The RsOp1 guard stops Close from being called on a pair that is already closed.
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If

            ' The values come from whichever Rs7 row is current, trimmed before use; for example,
            ' BTH01 "2" and PI01 "A100" give PKNO "2A100" and PKTRN "2".
            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) & Trim(Rs7.Fields("PI01").Value) '(ImportP01空)
                PKTRN = Trim(Rs7.Fields("BTH01").Value) '(ChgPN_BD 會用到,ImportP01空)
                PIQT = "CMB"
                ' PRTFORM is the only value that differs between this handler ("PKPRNT") and
                ' Cmd016 ("INPRNT"), and both open ExpPkInvP.
                PRTFORM = "PKPRNT"
                ' Rs7 is closed only after its fields have been read, and RsOp7 is reset so other
                ' code sees the pair as closed.
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                Me.Close()
                ExpPkInvP.Show()

            Else
                ' With an empty merge table the form stays open and Rs7 stays open, so the user
                ' can add a merge list and click again.
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")

            End If

        End If

    End Sub
    Private Sub Cmd016_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd016.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If

            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) & Trim(Rs7.Fields("PI01").Value)
                PKTRN = Trim(Rs7.Fields("BTH01").Value)
                PIQT = "CMB"
                PRTFORM = "INPRNT"
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                Me.Close()
                ExpPkInvP.Show()

            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")

            End If


        End If


    End Sub
    Private Sub Cmd017_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd017.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If

            ' Like Cmd015 and Cmd016, this branch closes the form and opens the export form, here ExpOrigin.
            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) & Trim(Rs7.Fields("PI01").Value)
                PKTRN = Trim(Rs7.Fields("BTH01").Value)
                PIQT = "CMB"
                ' "XLSCBC" is the same PRTFORM code that SecondMenu sets in its direct hand-off to
                ' ExpOrigin.
                PRTFORM = "XLSCBC"
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                Me.Close()
                ExpOrigin.Show()

            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")

            End If

        End If


    End Sub
    Private Sub Cmd018_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd018.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If

            ' Unlike the other handlers, Cmd018 keeps the form open: with rows it calls
            ' CmbRcdShow, and with none it closes Rs7 and calls FormReNew.
            If Rs7.RecordCount > 0 Then
                CmbRcdShow()
            Else
                Rs7.Close()
                Conn7.Close()
                RsOp7 = "N"
                FormReNew()
            End If
        End If
    End Sub
    Public Sub SecondMenu()
        Dim i As Integer

        ControlHide()
        ControlHide2()
        ' The form is sized to 9600 by 7200 base units, scaled horizontally by ScrRate2 and
        ' vertically by ScrRate.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' The PIQT tests are separate Ifs rather than ElseIf, and only one of them matches because
        ' no branch changes PIQT.
        If Para = "NOCMB" Then
            If PIQT = "DOCA" Then
                Cmd1Trn = "1"

                ' This builds two rows of five: i 0–4 sit at top 0 and i 5–9 at top 310 (a 300
                ' height plus a 10 gap). Each button is 9600/5 = 1920 wide, so Cmd27 (i=7) gets
                ' left (7-5)*1920 = 3840, times ScrRate2.
                For i = 0 To 9
                    If i <= 4 Then
                        Me.Controls("Cmd2" & i).Visible = True
                        Me.Controls("Cmd2" & i).Top = ScrRate * 0
                        Me.Controls("Cmd2" & i).Left = ScrRate2 * i * 9600 / 5
                        Me.Controls("Cmd2" & i).Height = ScrRate * 300
                        Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 5
                    Else
                        Me.Controls("Cmd2" & i).Visible = True
                        Me.Controls("Cmd2" & i).Top = ScrRate * 310
                        Me.Controls("Cmd2" & i).Left = ScrRate2 * (i - 5) * 9600 / 5
                        Me.Controls("Cmd2" & i).Height = ScrRate * 300
                        Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 5

                    End If
                Next
                ' Buttons given empty text are still made visible in the grid but appear blank.
                Cmd20.Text = "修改CBC資料"
                Cmd21.Text = "依 % 算CBC價"
                Cmd22.Text = ""
                Cmd23.Text = ""
                Cmd24.Text = "修改匯資料"
                Cmd25.Text = "依 % 算押匯價"
                Cmd26.Text = ""
                Cmd27.Text = ""
                Cmd28.Text = ""
                Cmd29.Text = "結束"
            End If
            ' This branch builds no menu. It takes PINUMBER from the current Rs2 row, closes Rs2
            ' and then the rest through CloseRsConn, sets ExpOdrToHistory.KillMdb to an empty
            ' string and opens ExpOrigin.
            If PIQT = "XLSCBC" Then
                ' PINUMBER has to be read before Rs2.Close, after which the row's fields can no
                ' longer be read.
                PINO = Rs2.Fields("PINUMBER").Value
                PRTFORM = "XLSCBC"
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
                CloseRsConn()
                ExpOdrToHistory.KillMdb = ""
                Me.Close()
                ExpOrigin.Show()
            End If

            If PIQT = "PKGA" Then
                Cmd1Trn = "1"
                ' This is the three-column grid: each button is 9600/3 = 3200 wide, so Cmd21
                ' starts at 3200 and Cmd22 at 6400. The second row (i 3–5) repeats those left
                ' positions at top 310.
                For i = 0 To 2
                    Me.Controls("Cmd2" & i).Visible = True
                    Me.Controls("Cmd2" & i).Visible = True
                    Me.Controls("Cmd2" & i).Top = ScrRate * 0
                    Me.Controls("Cmd2" & i).Left = ScrRate2 * i * 9600 / 3
                    Me.Controls("Cmd2" & i).Height = ScrRate * 300
                    Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 3
                Next
                ' Only case types ST, STB and STM get the starred-item captions and the
                ' explanatory labels; other types get the same grid with blank captions.
                If CaseType = "ST" Or CaseType = "STB" Or CaseType = "STM" Then
                    Cmd20.Text = "出貨不出貨[*}F2"
                    Cmd21.Text = "不出貨[*]移到別批"
                    Cmd22.Text = "出貨不出貨反向"
                Else
                    Cmd20.Text = ""
                    Cmd21.Text = ""
                    Cmd22.Text = ""

                End If
                For i = 3 To 5
                    Me.Controls("Cmd2" & i).Visible = True
                    Me.Controls("Cmd2" & i).Top = ScrRate * 310
                    Me.Controls("Cmd2" & i).Left = ScrRate2 * (i - 3) * 9600 / 3
                    Me.Controls("Cmd2" & i).Height = ScrRate * 300
                    Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 3
                Next
                Cmd23.Text = ""
                Cmd24.Text = ""
                Cmd25.Text = "結    束"
                If CaseType = "ST" Or CaseType = "STB" Or CaseType = "STM" Then
                    ' Eight full-width labels are stacked from top 1000 in steps of 600, so
                    ' LblExp7 runs from 1000 + 7*600 = 5200 to 5800, inside the 7200-high form.
                    For i = 0 To 7
                        Me.Controls("LblExp" & i).Visible = True
                        Me.Controls("LblExp" & i).Left = ScrRate2 * 0
                        Me.Controls("LblExp" & i).Width = ScrRate2 * 9600
                        Me.Controls("LblExp" & i).Top = ScrRate * 1000 + ScrRate * i * 600
                        Me.Controls("LblExp" & i).Height = ScrRate * 600
                    Next
                    ' The label text explains several rules. Packing lines marked * are left out
                    ' of printing and totals. Moving them adds them to another batch and deletes
                    ' them from this one. Back-order counting still treats them as shipped.
                    LblExp0.Text = "1. PACKING 中有 * 好者被視為不出貨 ! 不出貨不會被印出來 ! 也不會被計算 ! 所以會與裝箱單添加修改螢幕上顯示的不一樣 !"
                    LblExp1.Text = "2. 裝箱單添加修改程式中所顯示的金額材積重量是整張 PACKING 的 ! 不管有沒有 * "
                    LblExp2.Text = "3. 不出貨移到別批是將某一批有 * 的項目移到另外一批去. 系統的做法是 先將這批有 * 號的項目添加到另一批 PACKING 的底下,"
                    LblExp3.Text = "   然後將這一批有 * 號的項目刪除掉 !  被移到另一批的這些項目就不會有 * 號了 ! 這一批有 * 號的項目就不見了 !"
                    LblExp4.Text = "4. 雖然有設定 * 號者是不出貨, 但在計算 BACK ORDER 時, 依然是被認定為已出貨的 !"
                    LblExp5.Text = "5. 移批是可以移到前面批的. 好比說你已經做了 3 批的 PACKING, 你在第 3 批設定了一些 * 不出貨, 你可以將這些不出貨一到第 4 批"
                    LblExp6.Text = "   也可以將這些不出貨移到第 1 批, 第 2 批 ! 系統會出現兩個訊息方塊 ! 第一個是要你填你有設定不出貨的那批, 第二個是要你填"
                    LblExp7.Text = "   你要轉入的那一批 ! "
                End If


            End If
            If PIQT = "PKREMARK" Then
                ' PkBthChoose runs before the buttons are laid out, which the DOCA branch does not
                ' do.
                PkBthChoose()
                Cmd1Trn = "1"
                For i = 0 To 2
                    Me.Controls("Cmd2" & i).Visible = True
                    Me.Controls("Cmd2" & i).Top = ScrRate * 0
                    Me.Controls("Cmd2" & i).Left = ScrRate2 * i * 9600 / 3
                    Me.Controls("Cmd2" & i).Height = ScrRate * 300
                    Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 3
                Next
                Cmd20.Text = "儲存一筆"

                Cmd21.Text = ""
                Cmd22.Text = ""
                For i = 3 To 5
                    Me.Controls("Cmd2" & i).Visible = True
                    Me.Controls("Cmd2" & i).Top = ScrRate * 310
                    Me.Controls("Cmd2" & i).Left = ScrRate2 * (i - 3) * 9600 / 3
                    Me.Controls("Cmd2" & i).Height = ScrRate * 300
                    Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 3
                Next
                ' In this layout Cmd20 saves one record and Cmd23 pulls packing from another order
                ' across departments; Cmd25 ends the menu.
                Cmd23.Text = "調別張訂單PACKING[跨部門]"

                Cmd24.Text = ""
                Cmd25.Text = "結    束"
            End If
            If PIQT = "INVEDIT" Then
                ' INVEDIT gets the same grid and captions as DOCA; the only difference is that
                ' PkBthChoose is called first.
                PkBthChoose()
                Cmd1Trn = "1"
                For i = 0 To 9
                    If i <= 4 Then
                        Me.Controls("Cmd2" & i).Visible = True
                        Me.Controls("Cmd2" & i).Top = ScrRate * 0
                        Me.Controls("Cmd2" & i).Left = ScrRate2 * i * 9600 / 5
                        Me.Controls("Cmd2" & i).Height = ScrRate * 300
                        Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 5
                    Else
                        Me.Controls("Cmd2" & i).Visible = True
                        Me.Controls("Cmd2" & i).Top = ScrRate * 310
                        Me.Controls("Cmd2" & i).Left = ScrRate2 * (i - 5) * 9600 / 5
                        Me.Controls("Cmd2" & i).Height = ScrRate * 300
                        Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 5

                    End If

                Next
                Cmd20.Text = "修改CBC資料"
                Cmd21.Text = "依 % 算CBC價"
                Cmd22.Text = ""
                Cmd23.Text = ""
                Cmd24.Text = "修改匯資料"
                Cmd25.Text = "依 % 算押匯價"
                Cmd26.Text = ""
                Cmd27.Text = ""
                Cmd28.Text = ""
                Cmd29.Text = "結束"
            End If
        End If
        If Para = "CMB" Then

            ' The merged layout uses the same 2 x 5 grid as the unmerged INVEDIT layout. Print JALRINEX
            ' and JALRINEX-to-Excel appear on Cmd22 and Cmd23 only here.
            If PIQT = "INVEDIT" Then
                Cmd1Trn = "1"
                For i = 0 To 9
                    If i <= 4 Then
                        Me.Controls("Cmd2" & i).Visible = True
                        Me.Controls("Cmd2" & i).Top = ScrRate * 0
                        Me.Controls("Cmd2" & i).Left = ScrRate2 * i * 9600 / 5
                        Me.Controls("Cmd2" & i).Height = ScrRate * 300
                        Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 5
                    Else
                        Me.Controls("Cmd2" & i).Visible = True
                        Me.Controls("Cmd2" & i).Top = ScrRate * 310
                        Me.Controls("Cmd2" & i).Left = ScrRate2 * (i - 5) * 9600 / 5
                        Me.Controls("Cmd2" & i).Height = ScrRate * 300
                        Me.Controls("Cmd2" & i).Width = ScrRate2 * 9600 / 5

                    End If

                Next
                Cmd20.Text = "修改CBC資料"
                Cmd21.Text = "依 % 算CBC價"
                Cmd22.Text = "列印 JALRINEX "
                Cmd23.Text = "JALRINEX 轉 EXCEL"
                Cmd24.Text = "修改匯資料"
                Cmd25.Text = "依 % 算押匯價"
                Cmd26.Text = ""
                Cmd27.Text = ""
                Cmd28.Text = ""
                Cmd29.Text = "結束"
            End If

        End If


    End Sub
End Class
