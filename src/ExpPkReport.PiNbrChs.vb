Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the form as the lookup screen where a PI line is chosen for the packing list. It
    ''' hides the previous controls, resets the entry flags and lays out eight label/textbox rows.
    ''' It then adds help labels and buttons, shows the running carton, volume and weight totals,
    ''' and sets up the department choice according to ProSinMdl01.NETORSIN. In tutorial mode it
    ''' also fills in demo values and instructions. Vertical values are base units scaled by
    ''' ProSinMdl01.ScrRate and horizontal ones by ScrRate2, so the layout follows those factors
    ''' rather than fixed pixels.
    ''' </summary>
    Public Sub PiNbrChs()
        ' Both hide routines run before any control is made visible here, so every control this
        ' screen needs is switched back on by the code that follows.
        ControlHide()
        ControlHide2()
        ' Multiplying by zero pins the form to the top-left corner. It is then sized to 9600 by
        ' 7200 base units. Later placements such as LblExp20 add Me.Top and Me.Left, which are
        ' therefore zero.
        Top = ProSinMdl01.ScrRate * 0
        Left = ProSinMdl01.ScrRate2 * 0
        Width = ProSinMdl01.ScrRate2 * 9600
        Height = ProSinMdl01.ScrRate * 7200
        ' These flags are reset to the same values on every call, so returning to this screen
        ' always starts from the same entry state, whatever the previous screen left in them.
        TXT1SHOW = "1"
        MORE = "N"
        Opt7True = ""
        Opt8True = ""
        BgnPinbrChs = "Y"
        LblExp18.Visible = False

        Label20.Text = "   此項是由何單出貨 !"
        ' Row 1 is labelled as a customer-record serial when ItmOrCsRec is "CSREC" and as an order
        ' line number otherwise. Only the caption changes: Text21 keeps its 5-character limit in
        ' both cases.
        If ItmOrCsRec = "CSREC" Then
            Label21.Text = "1. 客單序號[最多 5碼]"
        Else
            Label21.Text = "1. 訂單筆號[最多 5碼]"
        End If
        Label22.Text = "2. 原廠編號[最多22碼]"
        Label23.Text = "3. 公司編號[最多22碼]"
        Label24.Text = "4. 客戶編號[最多22碼]"
        Label25.Text = "5. 工廠編號[最多22碼]"
        Label26.Text = "    (A)  該項裝幾箱: "
        Label27.Text = "    (B)  一箱裝多少: "
        Label26.ForeColor = Color.Red
        Label27.ForeColor = Color.Red


        ' The MaxLength values set here (14, 5, 22, 22, 22, 22, 5, 7) are repeated as MaxLen
        ' inside the loop below, which derives each box's width from them. A change to one limit
        ' must be made in both places to keep width and length matched.
        Text20.MaxLength = 14
        Text20.Text = ExpTableStru.PINO
        Text21.MaxLength = 5
        Text21.Text = ""
        Text22.MaxLength = 22
        Text22.Text = ""
        Text23.MaxLength = 22
        Text23.Text = ""
        Text24.MaxLength = 22
        Text24.Text = ""
        Text25.MaxLength = 22
        Text25.Text = ""
        Text26.MaxLength = 5
        Text26.Text = ""
        Text27.MaxLength = 7
        Text27.Text = ""
        ' Lays out rows 0 to 7 by looking controls up by name: Label2N, Text2N and, for N below 6,
        ' "Label1" joined to N+100. Because & binds more loosely than +, N = 2 gives "Label1102",
        ' the same control hidden in tutorial step 2. Each row sits 290 units below the previous
        ' one, starting from 1000, so N = 3 gives Top = ScrRate * 1870. A name not found in the
        ' form's Controls collection returns Nothing, and the property access that follows throws.
        For N As Integer = 0 To 7
            If N = 0 Then MaxLen = 14.000000
            If N = 1 Or N = 6 Then MaxLen = 5.000000
            If N = 2 Or N = 3 Or N = 4 Or N = 5 Then MaxLen = 22.000000
            If N = 7 Then MaxLen = 7.000000
            Controls("Label2" & N).Visible = True
            Controls("Label2" & N).Height = ProSinMdl01.ScrRate * 290
            Controls("Label2" & N).Left = ProSinMdl01.ScrRate2 * 100
            Controls("Label2" & N).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * N * 290
            Controls("Label2" & N).Width = ProSinMdl01.ScrRate2 * 2000
            If N < 6 Then
                Controls("Label1" & N + 100).Visible = True
                Controls("Label1" & N + 100).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * N * 290
                Controls("Label1" & N + 100).Left = ProSinMdl01.ScrRate2 * 4800
                Controls("Label1" & N + 100).Width = ProSinMdl01.ScrRate2 * 3000
                Controls("Label1" & N + 100).Height = ProSinMdl01.ScrRate * 290
            End If
            Controls("Text2" & N).Visible = True
            Controls("Text2" & N).Height = ProSinMdl01.ScrRate * 290
            Controls("Text2" & N).Left = ProSinMdl01.ScrRate2 * 2010
            Controls("Text2" & N).Top = ProSinMdl01.ScrRate * 1000 + ProSinMdl01.ScrRate * N * 290
            ' Width is the field length times 120 units. A 22-character box is therefore ScrRate2
            ' * 2640 wide and a 5-character box ScrRate2 * 600.
            Controls("Text2" & N).Width = ProSinMdl01.ScrRate2 * MaxLen * 120
            ' When ProSinMdl01.MAUT is "1", rows 4 and 5 (customer number and factory number) are
            ' disabled for input.
            If ProSinMdl01.MAUT = "1" Then
                If N = 4 Or N = 5 Then Controls("Text2" & N).Enabled = False
            End If
        Next N
        Label28.Visible = True
        Label28.ForeColor = Color.Blue
        ' Label28 sits right of Text26 on Label26's row. Both of those take their positions from
        ' the loop above, so this placement must come after it.
        Label28.Left = Text26.Left + Text26.Width
        Label28.Top = Label26.Top
        Label28.Height = CInt(ProSinMdl01.ScrRate * 300)
        Label28.Width = CInt(ProSinMdl01.ScrRate2 * 1500)
        Label28.Text = "輸入訂單筆號按 ENTER 就會計算箱數"

        Label30.Visible = True
        Label30.BorderStyle = BorderStyle.FixedSingle
        Label30.ForeColor = Color.Blue
        Label30.Left = ProSinMdl01.ScrRate2 * 500
        ' Label30 is placed 650 units below the box-count row, a little over two 290-unit rows
        ' lower.
        Label30.Top = Label26.Top + ProSinMdl01.ScrRate * 650
        Label30.Height = CInt(ProSinMdl01.ScrRate * 300)
        Label30.Width = CInt(ProSinMdl01.ScrRate2 * 1500)
        Label30.Text = "將滑鼠移到某欄位按 F1 可看說明"

        Cmd20.Visible = True
        Cmd20.Top = CInt(ProSinMdl01.ScrRate * 800)
        Cmd20.Left = CInt(ProSinMdl01.ScrRate2 * 7100)
        Cmd20.Height = CInt(ProSinMdl01.ScrRate * 800)
        Cmd20.Width = CInt(ProSinMdl01.ScrRate2 * 2000)
        ' The font size scales with ProSinMdl01.FontRate, giving 10 points at a rate of 1.
        Cmd20.Font = New System.Drawing.Font("細明體", CSng(ProSinMdl01.FontRate * 10), FontStyle.Bold)
        Cmd20.ForeColor = Color.Red
        Cmd20.Text = "或點此進入下一畫面"

        CmdItmCsRec.Visible = True
        CmdItmCsRec.Top = Text21.Top
        ' The toggle button sits 100 units right of the order-number box, on the same row. Its
        ' caption names the mode it offers: "ITM" offers customer serial, and any other value
        ' offers order line number.
        CmdItmCsRec.Left = CInt(Text21.Left + Text21.Width + ProSinMdl01.ScrRate2 * 100)
        CmdItmCsRec.Height = CInt(ProSinMdl01.ScrRate * 300)
        CmdItmCsRec.Width = CInt(ProSinMdl01.ScrRate2 * 1500)
        If ItmOrCsRec = "ITM" Then CmdItmCsRec.Text = "改為依客戶序號" Else CmdItmCsRec.Text = "改為依訂單筆號"
        LblExp0.Top = CInt(ProSinMdl01.ScrRate * 100)
        LblExp0.Left = CInt(ProSinMdl01.ScrRate2 * 0)
        LblExp0.Height = CInt(ProSinMdl01.ScrRate * 300)
        LblExp0.Width = CInt(ProSinMdl01.ScrRate2 * 9600)
        LblExp0.Visible = True
        LblExp0.Text = "你可以下列五種方式找尋PI中的資料, 你可全部都輸, 也可以只輸入其中之一種, 以訂單筆號最好找資料 ! 經由所屬訂單編號之改變,"

        LblExp1.Top = CInt(ProSinMdl01.ScrRate * 450)
        LblExp1.Left = CInt(ProSinMdl01.ScrRate2 * 0)
        LblExp1.Height = CInt(ProSinMdl01.ScrRate * 300)
        LblExp1.Width = CInt(ProSinMdl01.ScrRate2 * 9600)
        LblExp1.Visible = True
        LblExp1.Text = "可將不同訂單的出貨資料做成一張裝箱單及一份商業發票上 !! 如欲結束, 讓 1,2,3,4,5 空白, 按 PAGEDOWN 鍵 !"

        LblExp3.Visible = True
        LblExp3.Top = CInt(ProSinMdl01.ScrRate * 6600)
        LblExp3.Left = CInt(ProSinMdl01.ScrRate2 * 500)
        LblExp3.Height = CInt(ProSinMdl01.ScrRate * 280)
        LblExp3.Width = CInt(ProSinMdl01.ScrRate2 * 8500)
        ' When FRTCAC is "2", the total volume TTMEA is labelled in CBM; any other value labels it
        ' CFT. Only the unit text changes, and the number itself is printed as it stands.
        If ExpTableStru.FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If
        ' NET1, SIN and BIG show no department frame and take the directory and code straight from
        ' ProSinMdl01. NET2 to NET5 get one column of up to five department options. Any other
        ' value gets two columns of up to ten.
        If ProSinMdl01.NETORSIN <> "NET1" And ProSinMdl01.NETORSIN <> "SIN" And ProSinMdl01.NETORSIN <> "BIG" Then
            If ProSinMdl01.NETORSIN = "NET2" Or ProSinMdl01.NETORSIN = "NET3" Or ProSinMdl01.NETORSIN = "NET4" Or ProSinMdl01.NETORSIN = "NET5" Then
                FramDept.Visible = True
                FramDept.Top = Label27.Top + ProSinMdl01.ScrRate * 300
                FramDept.Left = ProSinMdl01.ScrRate2 * 1500
                FramDept.Width = ProSinMdl01.ScrRate2 * 2600
                FramDept.Height = ProSinMdl01.ScrRate * 2000
                FramDept.Text = "那個部門的訂單"
                ' Each option is shown only when its directory string is non-blank after trimming,
                ' so the visible options can have gaps. The tops step by 340 units: 200, 540, 880,
                ' 1220, 1560.
                If Trim(ProSinMdl01.DistDir) <> "" Then
                    OptDpt0.Visible = True
                    OptDpt0.Top = ProSinMdl01.ScrRate * 200
                    OptDpt0.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt0.Height = ProSinMdl01.ScrRate * 300
                    OptDpt0.Width = ProSinMdl01.ScrRate2 * 2300
                    OptDpt0.Text = ProSinMdl01.DPT1
                End If
                If Trim(ProSinMdl01.DistDir2) <> "" Then
                    OptDpt1.Visible = True
                    OptDpt1.Top = ProSinMdl01.ScrRate * 540
                    OptDpt1.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt1.Height = ProSinMdl01.ScrRate * 300
                    OptDpt1.Width = ProSinMdl01.ScrRate2 * 2300
                    OptDpt1.Text = ProSinMdl01.DPT2
                End If
                If Trim(ProSinMdl01.DistDir3) <> "" Then
                    OptDpt2.Visible = True
                    OptDpt2.Top = ProSinMdl01.ScrRate * 880
                    OptDpt2.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt2.Height = ProSinMdl01.ScrRate * 300
                    OptDpt2.Width = ProSinMdl01.ScrRate2 * 2300
                    OptDpt2.Text = ProSinMdl01.DPT3
                End If
                If Trim(ProSinMdl01.DistDir4) <> "" Then
                    OptDpt3.Visible = True
                    OptDpt3.Top = ProSinMdl01.ScrRate * 1220
                    OptDpt3.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt3.Height = ProSinMdl01.ScrRate * 300
                    OptDpt3.Width = ProSinMdl01.ScrRate2 * 2300
                    OptDpt3.Text = ProSinMdl01.DPT4
                End If
                If Trim(ProSinMdl01.DistDir5) <> "" Then
                    OptDpt4.Visible = True
                    OptDpt4.Top = ProSinMdl01.ScrRate * 1560
                    OptDpt4.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt4.Height = ProSinMdl01.ScrRate * 300
                    OptDpt4.Width = ProSinMdl01.ScrRate2 * 2300
                    OptDpt4.Text = ProSinMdl01.DPT5
                End If
                ' DEPTFST makes the default selection happen only once. The first call checks the
                ' option matching DptChoose and sets DEPTFST to "N", so later calls keep whatever
                ' the user picked. For example, DptChoose "3" checks OptDpt2, and any value other
                ' than "2" to "5" falls to OptDpt0.
                If DEPTFST = "Y" Then
                    DEPTFST = "N"
                    If ProSinMdl01.DptChoose = "2" Then OptDpt1.Checked = True _
                    Else If ProSinMdl01.DptChoose = "3" Then OptDpt2.Checked = True _
                         Else If ProSinMdl01.DptChoose = "4" Then OptDpt3.Checked = True _
                                  Else If ProSinMdl01.DptChoose = "5" Then OptDpt4.Checked = True _
                                       Else OptDpt0.Checked = True
                End If
            Else '----------------- > 6 部門
                ' In the ten-department layout the frame widens to 4800 units. The second column
                ' starts at 2500, 100 units past the end of the 2200-wide first-column options. It
                ' reuses the same five tops, so OptDpt5 lines up beside OptDpt0.
                FramDept.Visible = True
                FramDept.Top = Label27.Top + ProSinMdl01.ScrRate * 300
                FramDept.Left = ProSinMdl01.ScrRate2 * 200
                FramDept.Width = ProSinMdl01.ScrRate2 * 4800
                FramDept.Height = ProSinMdl01.ScrRate * 2000
                FramDept.Text = "那個部門的訂單"
                If Trim(ProSinMdl01.DistDir1) <> "" Then
                    OptDpt0.Visible = True
                    OptDpt0.Top = ProSinMdl01.ScrRate * 200
                    OptDpt0.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt0.Height = ProSinMdl01.ScrRate * 300
                    OptDpt0.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt0.Text = ProSinMdl01.DPT1
                End If
                If Trim(ProSinMdl01.DistDir2) <> "" Then
                    OptDpt1.Visible = True
                    OptDpt1.Top = ProSinMdl01.ScrRate * 540
                    OptDpt1.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt1.Height = ProSinMdl01.ScrRate * 300
                    OptDpt1.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt1.Text = ProSinMdl01.DPT2
                End If
                If Trim(ProSinMdl01.DistDir3) <> "" Then
                    OptDpt2.Visible = True
                    OptDpt2.Top = ProSinMdl01.ScrRate * 880
                    OptDpt2.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt2.Height = ProSinMdl01.ScrRate * 300
                    OptDpt2.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt2.Text = ProSinMdl01.DPT3
                End If
                If Trim(ProSinMdl01.DistDir4) <> "" Then
                    OptDpt3.Visible = True
                    OptDpt3.Top = ProSinMdl01.ScrRate * 1220
                    OptDpt3.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt3.Height = ProSinMdl01.ScrRate * 300
                    OptDpt3.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt3.Text = ProSinMdl01.DPT4
                End If
                If Trim(ProSinMdl01.DistDir5) <> "" Then
                    OptDpt4.Visible = True
                    OptDpt4.Top = ProSinMdl01.ScrRate * 1560
                    OptDpt4.Left = ProSinMdl01.ScrRate2 * 200
                    OptDpt4.Height = ProSinMdl01.ScrRate * 300
                    OptDpt4.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt4.Text = ProSinMdl01.DPT5
                End If
                If Trim(ProSinMdl01.DistDir6) <> "" Then
                    OptDpt5.Visible = True
                    OptDpt5.Top = ProSinMdl01.ScrRate * 200
                    OptDpt5.Left = ProSinMdl01.ScrRate2 * 2500
                    OptDpt5.Height = ProSinMdl01.ScrRate * 300
                    OptDpt5.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt5.Text = ProSinMdl01.DPT6
                End If
                If Trim(ProSinMdl01.DistDir7) <> "" Then
                    OptDpt6.Visible = True
                    OptDpt6.Top = ProSinMdl01.ScrRate * 540
                    OptDpt6.Left = ProSinMdl01.ScrRate2 * 2500
                    OptDpt6.Height = ProSinMdl01.ScrRate * 300
                    OptDpt6.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt6.Text = ProSinMdl01.DPT7
                End If
                If Trim(ProSinMdl01.DistDir8) <> "" Then
                    OptDpt7.Visible = True
                    OptDpt7.Top = ProSinMdl01.ScrRate * 880
                    OptDpt7.Left = ProSinMdl01.ScrRate2 * 2500
                    OptDpt7.Height = ProSinMdl01.ScrRate * 300
                    OptDpt7.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt7.Text = ProSinMdl01.DPT8
                End If
                If Trim(ProSinMdl01.DistDir9) <> "" Then
                    OptDpt8.Visible = True
                    OptDpt8.Top = ProSinMdl01.ScrRate * 1220
                    OptDpt8.Left = ProSinMdl01.ScrRate2 * 2500
                    OptDpt8.Height = ProSinMdl01.ScrRate * 300
                    OptDpt8.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt8.Text = ProSinMdl01.DPT9
                End If
                If Trim(ProSinMdl01.DistDir10) <> "" Then
                    OptDpt9.Visible = True
                    OptDpt9.Top = ProSinMdl01.ScrRate * 1560
                    OptDpt9.Left = ProSinMdl01.ScrRate2 * 2500
                    OptDpt9.Height = ProSinMdl01.ScrRate * 300
                    OptDpt9.Width = ProSinMdl01.ScrRate2 * 2200
                    OptDpt9.Text = ProSinMdl01.DPT10
                End If
                ' Same one-time default as in the five-department case, extended to DptChoose "6"
                ' to "10". Again, any unmatched value checks OptDpt0.
                If DEPTFST = "Y" Then
                    DEPTFST = "N"
                    If ProSinMdl01.DptChoose = "2" Then OptDpt1.Checked = True _
                    Else If ProSinMdl01.DptChoose = "3" Then OptDpt2.Checked = True _
                         Else If ProSinMdl01.DptChoose = "4" Then OptDpt3.Checked = True _
                                  Else If ProSinMdl01.DptChoose = "5" Then OptDpt4.Checked = True _
                                       Else If ProSinMdl01.DptChoose = "6" Then OptDpt5.Checked = True _
                                            Else If ProSinMdl01.DptChoose = "7" Then OptDpt6.Checked = True _
                                                 Else If ProSinMdl01.DptChoose = "8" Then OptDpt7.Checked = True _
                                                      Else If ProSinMdl01.DptChoose = "9" Then OptDpt8.Checked = True _
                                                           Else If ProSinMdl01.DptChoose = "10" Then OptDpt9.Checked = True _
                                                                Else OptDpt0.Checked = True
                End If
            End If
        Else
            ' Without a frame, DEPTDIR and DEPTCODE are set directly. NET1 always uses DistDir1
            ' with code "1", while SIN and BIG use DistDir and the stored DptChoose. The two frame
            ' branches set neither value in this method.
            If ProSinMdl01.NETORSIN = "NET1" Then
                DEPTDIR = ProSinMdl01.DistDir1
                DEPTCODE = "1"
            Else
                DEPTDIR = ProSinMdl01.DistDir
                DEPTCODE = ProSinMdl01.DptChoose
            End If

        End If

        ' Tutorial mode ("Y" or "X") takes one of two paths. For packing-list items 1 and 2 it
        ' fills in demo input and instructions. For any other item it calls PkaddItemValue and
        ' shows a progress note. Outside tutorial mode the method ends after the department setup.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If PkItemTrn = 1 Or PkItemTrn = 2 Then
                ' Step 1 demonstrates lookup by order line. The mode button is hidden so the mode
                ' cannot change, and a red hint is placed right of Text21.
                If PkItemTrn = 1 Then
                    CmdItmCsRec.Visible = False
                    Text20.Text = "PIC-PITEST"
                    Text21.Text = "1"
                    Label215.Visible = True
                    Label215.Top = Text21.Top
                    Label215.Left = Text21.Left + Text21.Width
                    Label215.Height = Text21.Height
                    Label215.Width = ProSinMdl01.ScrRate2 + 1600
                    Label215.ForeColor = Color.Red
                    Label215.Text = "<<----點一下, 按 ENTER 鍵"
                End If
                ' Step 2 demonstrates lookup by original part number instead. Text21 is left
                ' empty, its row's side label Label1102 is hidden, and the hint moves to Text22's
                ' row.
                If PkItemTrn = 2 Then
                    Label1102.Visible = False
                    Text20.Text = "PIC-PITEST"
                    Text21.Text = ""
                    Text22.Text = "07-0331-MC1-QF"
                    Label215.Visible = True
                    Label215.Top = Text22.Top
                    Label215.Left = Text22.Left + Text22.Width
                    Label215.Height = Text22.Height
                    Label215.Width = ProSinMdl01.ScrRate2 + 1600
                    Label215.ForeColor = Color.Red
                    Label215.Text = "<<----點一下, 按 ENTER 鍵"
                End If
                LblExp18.Visible = True
                LblExp18.ForeColor = Color.Red
                LblExp18.Top = Text26.Top
                LblExp18.Left = ProSinMdl01.ScrRate2 * 5200
                LblExp18.Height = CInt(ProSinMdl01.ScrRate * 900)
                LblExp18.Width = CInt(ProSinMdl01.ScrRate2 * 2500)
                LblExp18.BorderStyle = BorderStyle.FixedSingle
                ' Chr(13) & Chr(10) inserts CR LF pairs, splitting the note over three lines in
                ' the 900-unit-high bordered label.
                LblExp18.Text = "按了 ENTER 鍵之後" & Chr(13) & Chr(10) & _
                                "這裡就會出現訂貨出貨" & Chr(13) & Chr(10) & _
                                "看板, 也會自動編箱號."
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                ' Adding Me.Top and Me.Left, both zero after the form was placed, leaves the note
                ' 4000 units down and 300 across. Its width leaves 500 units of the form's width
                ' uncovered.
                LblExp20.Top = Me.Top + ProSinMdl01.ScrRate * 4000
                LblExp20.Left = Me.Left + ProSinMdl01.ScrRate2 * 300
                LblExp20.Height = CInt(ProSinMdl01.ScrRate * 800)
                LblExp20.Width = Me.Width - ProSinMdl01.ScrRate2 * 500
                If PkItemTrn = 1 Then LblExp20.Text = _
                "這個畫面就開始正式要輸入 Packing List 了 ! " & Chr(13) & Chr(10) & _
                Chr(13) & Chr(10) & _
                "1. 上面那個 [此項是由何單出貨] 表示, 你可以在這張 PACKING LIST 裡面輸入此客戶很多張 " & Chr(13) & Chr(10) & _
                "   訂單的貨. 你只要輸入別張訂單[P/I]的編號及那張訂單的第幾筆, 系統就會去找那個項目." & Chr(13) & Chr(10) & _
                Chr(13) & Chr(10) & _
                "現在請你在 [訂單筆號] 那個欄位照指示做, 然後點 [紫色] 按紐 !"

                If PkItemTrn = 2 Then LblExp20.Text = _
                "* 現在要輸入到裝箱單的是P/I的第 2 筆資料. 我們由[原廠編號]找資料.  " & Chr(13) & Chr(10) & _
                Chr(13) & Chr(10) & _
                "1. 上面那個 [此項是由何單出貨] 表示, 你可以在這張 PACKING LIST 裡面輸入此客戶很多張 " & Chr(13) & Chr(10) & _
                "   訂單的貨. 你只要輸入別張訂單[P/I]的編號及那張訂單的第幾筆, 系統就會去找那個項目." & Chr(13) & Chr(10) & _
                Chr(13) & Chr(10) & _
                "現在請你在 [原廠編號] 那個欄位照指示做, 然後點 [紫色] 按紐 !" & Chr(13) & Chr(10) & _
                "          **  從第 3 筆開始將由系統直接做,  你只要看步驟就好 !!!!"

                ' ExpBrarorexA.FlashObj is set to "PINBRCHS" only in tutorial steps 1 and 2, not
                ' for later items.
                ExpBrarorexA.FlashObj = "PINBRCHS"
                CmdNextPage.Visible = True
                ' The next-page button sits directly under the note. Its Left is the note's right
                ' edge minus the button's own 2000-unit width, so the two right edges line up.
                CmdNextPage.Top = LblExp20.Top + LblExp20.Height
                CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ProSinMdl01.ScrRate2 * 2000
                CmdNextPage.Height = CInt(ProSinMdl01.ScrRate * 300)
                CmdNextPage.Width = CInt(ProSinMdl01.ScrRate2 * 2000)

            Else
                ' For any other item, PkaddItemValue runs before the note is built. Text21 was
                ' cleared earlier in this method, so the note reports whatever Text21 holds after
                ' that call. With PkItemTrn = 3 and Text21 holding "3", the note names item 3 of
                ' the packing list and entry 3 of the P/I.
                PkaddItemValue()
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ProSinMdl01.ScrRate * 4200
                LblExp20.Left = Me.Left + ProSinMdl01.ScrRate2 * 300
                LblExp20.Height = CInt(ProSinMdl01.ScrRate * 800)
                LblExp20.Width = Me.Width - ProSinMdl01.ScrRate2 * 500
                ' When PkItemTrn is 16, the note is set to a single space, so the bordered label
                ' stays visible but shows no message.
                If PkItemTrn = 16.0# Then
                    LblExp20.Text = " "
                Else
                    LblExp20.Text = " " & Chr(13) & Chr(10) & _
                    " 現在輸入的是 裝箱單 的第 " & PkItemTrn & "  筆資料 !" _
                    & " 選的是 P/I 的 第 " & Text21.Text & " 筆資料 !!" & Chr(13) & Chr(10) & ""
                End If
            End If
        End If

    End Sub

End Class
