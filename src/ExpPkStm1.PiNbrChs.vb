' Sets up the screen on which a user picks which proforma invoice line is being shipped, using one
' of five lookup keys plus a box count and a per-box quantity. PiNbrChs resizes the form, relabels
' and lays out eight label and text-box rows by building control names, shows the running package,
' volume and weight totals, and for most values of ProSinMdl01.NETORSIN shows a frame of
' department option buttons. Shared fields carry state between calls: ItmOrCsRec picks the first
' lookup key, MAUT locks two rows, DEPTFST limits the default department choice to the first
' visit, and DEPTDIR and DEPTCODE receive the chosen department. In tutorial mode it advances
' PkItemTrn, calls PkaddItemValue and shows step-specific guidance before focusing the PI number
' box.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every position and size is a base figure multiplied by ScrRate (vertical) or ScrRate2
    ''' (horizontal), so the layout scales with those factors. The totals TTPKG, TTMEA and TTGW are
    ''' displayed as they stand when this runs.
    ''' </summary>
    Public Sub PiNbrChs()
        ControlHide()
        ControlHide2()
        ' Top and Left come out as 0 whatever the scale factors are. The form is 10000 by 8000
        ' base units before scaling.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Width = ScrRate2 * 10000
        Me.Height = ScrRate * 8000
        TXT1SHOW = "1"
        MORE = "N"

        Opt7True = ""
        Opt8True = ""
        BgnPinbrChs = "Y"
        LblExp18.Visible = False
        Label20.Text = "   此項是由何單出貨 !"
        ' Only the exact value "CSREC" labels the first key as a customer serial number. Any other
        ' value, empty included, labels it as an order line number. The toggle button further down
        ' tests for "ITM" instead.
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

        ' These MaxLength values match the per-row MaxLen chosen in the loop below, which turns
        ' them into box widths. If one is changed without the other, a box becomes wider or
        ' narrower than the text it accepts. The PI number is prefilled from ExpTableStru.PINO,
        ' and every other box starts empty.
        Text20.MaxLength = 14
        Text20.Text = ExpTableStru.PINO
        Text21.MaxLength = 5          '訂單筆號
        Text21.Text = ""
        Text22.MaxLength = 22
        Text22.Text = ""
        Text23.MaxLength = 22
        Text23.Text = ""
        Text24.MaxLength = 22
        Text24.Text = ""
        Text25.MaxLength = 22
        Text25.Text = ""
        Text26.MaxLength = 5          '箱數
        Text26.Text = ""
        Text27.MaxLength = 7          '材積
        Text27.Text = ""

        ' Rows 0 to 7 map to Label20..Label27 and Text20..Text27. MaxLen is 14 for the PI number,
        ' 5 for row 1 and the box count, 22 for the four part-number rows and 7 for row 7. Rows
        ' start at 1000 and are 290 apart, so row 7's top is (1000 + 7*290) = 3030 times ScrRate.
        For intC = 0 To 7
            If intC = 0 Then
                MaxLen = 14
            End If
            If intC = 1 Or intC = 6 Then
                MaxLen = 5
            End If
            If intC = 2 Or intC = 3 Or intC = 4 Or intC = 5 Then
                MaxLen = 22
            End If
            If intC = 7 Then
                MaxLen = 7
            End If

            Me.Controls("Label2" & intC).Visible = True
            Me.Controls("Label2" & intC).Height = ScrRate * 290
            Me.Controls("Label2" & intC).Left = ScrRate2 * 100
            Me.Controls("Label2" & intC).Top = ScrRate * 1000 + ScrRate * intC * 290
            Me.Controls("Label2" & intC).Width = ScrRate2 * 2000

            If intC < 6 Then
                ' In VB, + binds tighter than &, so the name is "Label1" followed by intC+100. For
                ' example, intC=2 gives "Label1102". Only rows 0 to 5 get one of these right-hand
                ' labels, placed at left 4800.
                Me.Controls("Label1" & intC + 100).Visible = True
                Me.Controls("Label1" & intC + 100).Top = ScrRate * 1000 + ScrRate * intC * 290
                Me.Controls("Label1" & intC + 100).Left = ScrRate2 * 4800
                Me.Controls("Label1" & intC + 100).Width = ScrRate2 * 3000
                Me.Controls("Label1" & intC + 100).Height = ScrRate * 290
            End If

            Me.Controls("Text2" & intC).Visible = True
            Me.Controls("Text2" & intC).Height = ScrRate * 290
            Me.Controls("Text2" & intC).Left = ScrRate2 * 2010
            Me.Controls("Text2" & intC).Top = ScrRate * 1000 + ScrRate * intC * 290
            ' Box width is MaxLen*120 base units. For example, 22 characters give 2640 and 5 give
            ' 600, both scaled by ScrRate2.
            Me.Controls("Text2" & intC).Width = ScrRate2 * MaxLen * 120

            ' When MAUT is "1", the customer number (Text24) and factory number (Text25) boxes are
            ' disabled. This routine never sets Enabled back to True.
            If MAUT = "1" Then
                If intC = 4 Or intC = 5 Then
                    Me.Controls("Text2" & intC).Enabled = False
                End If
            End If
        Next

        Label28.Visible = True
        Label28.ForeColor = Color.Blue
        ' The hint sits just right of the box-count box, at 2010 + 600 = 2610 base units across,
        ' on Label26's row. It tells the user that entering an order line number and pressing
        ' Enter computes the box count.
        Label28.Left = Text26.Left + Text26.Width
        Label28.Top = Label26.Top
        Label28.Height = ScrRate * 300
        Label28.Width = ScrRate2 * 1500
        Label28.Text = "輸入訂單筆號按 ENTER 就會計算箱數"

        Label30.Visible = True
        Label30.BorderStyle = BorderStyle.FixedSingle
        Label30.ForeColor = Color.Blue
        Label30.Left = ScrRate2 * 500
        ' Label26 is row 6, at 1000 + 6*290 = 2740. That places this F1 help note at 3390 times
        ' ScrRate, below the last row.
        Label30.Top = Label26.Top + ScrRate * 650
        Label30.Height = ScrRate * 300
        Label30.Width = ScrRate2 * 1500
        Label30.Text = "將滑鼠移到某欄位按 F1 可看說明"

        Cmd20.Visible = True
        Cmd20.Top = ScrRate * 800
        Cmd20.Left = ScrRate2 * 7100
        Cmd20.Height = ScrRate * 800
        Cmd20.Width = ScrRate2 * 2000
        ' The button font size is 10 times FontRate, so the text scales with the same kind of
        ' factor as the layout.
        Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd20.ForeColor = Color.Red
        Cmd20.Text = "或點此進入下一畫面"

        CmdItmCsRec.Visible = True
        ' The toggle button lines up with row 1 and sits 100 units right of the end of Text21.
        CmdItmCsRec.Top = Text21.Top
        CmdItmCsRec.Left = Text21.Left + Text21.Width + ScrRate2 * 100
        CmdItmCsRec.Height = ScrRate * 300
        CmdItmCsRec.Width = ScrRate2 * 1500
        ' The caption offers the mode other than the current one. Only "ITM" offers the customer
        ' serial number, and any other value offers the order line number.
        If ItmOrCsRec = "ITM" Then
            CmdItmCsRec.Text = "改為依客戶序號"
        Else
            CmdItmCsRec.Text = "改為依訂單筆號"
        End If

        LblExp0.Top = ScrRate * 100
        LblExp0.Left = ScrRate2 * 0
        LblExp0.Height = ScrRate * 300
        LblExp0.Width = ScrRate2 * 9600
        LblExp0.Visible = True
        ' These two header lines tell the user that any one of the five keys may be used. They
        ' also say that leaving keys 1 to 5 blank and pressing PageDown ends entry.
        LblExp0.Text = "你可以下列五種方式找尋PI中的資料, 你可全部都輸, 也可以只輸入其中之一種, 以訂單筆號最好找資料 ! 經由所屬訂單編號之改變,"

        LblExp1.Top = ScrRate * 450
        LblExp1.Left = ScrRate2 * 0
        LblExp1.Height = ScrRate * 300
        LblExp1.Width = ScrRate2 * 9600
        LblExp1.Visible = True
        LblExp1.Text = "可將不同訂單的出貨資料做成一張裝箱單及一份商業發票上 !! 如欲結束, 讓 1,2,3,4,5 空白, 按 PAGEDOWN 鍵 !"

        LblExp3.Visible = True
        LblExp3.Top = ScrRate * 6800
        LblExp3.Left = ScrRate2 * 500
        LblExp3.Height = ScrRate * 280
        LblExp3.Width = ScrRate2 * 8500
        ' When FRTCAC is "2", the volume is labelled CBM; any other value labels it CFT. The
        ' numbers themselves are shown as stored, with no conversion here.
        If ExpTableStru.FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If


        ' NET1, SIN and BIG skip the department frame and take a fixed directory. NET2 to NET5 get
        ' a single column of five options. Every other value, including empty, gets the two-column
        ' frame of ten options.
        If ProSinMdl01.NETORSIN <> "NET1" And ProSinMdl01.NETORSIN <> "SIN" And
                         ProSinMdl01.NETORSIN <> "BIG" Then
            If ProSinMdl01.NETORSIN = "NET2" Or
                 ProSinMdl01.NETORSIN = "NET3" Or
                 ProSinMdl01.NETORSIN = "NET4" Or
                 ProSinMdl01.NETORSIN = "NET5" Then
                FramDept.Visible = True
                FramDept.Top = Label27.Top + ScrRate * 300
                FramDept.Left = ScrRate2 * 1500
                FramDept.Width = ScrRate2 * 2600
                FramDept.Height = ScrRate * 2000
                FramDept.Text = "那個部門的訂單"

                ' Each option appears only when its directory is non-blank after Trim. Options 0
                ' to 4 stack 340 units apart, starting at 200 inside the frame. In this branch the
                ' first option tests DistDir, whereas the ten-option branch tests DistDir1.
                If Trim(ProSinMdl01.DistDir) <> "" Then
                    OptDpt0.Visible = True
                    OptDpt0.Top = ScrRate * 200
                    OptDpt0.Left = ScrRate2 * 200
                    OptDpt0.Height = ScrRate * 300
                    OptDpt0.Width = ScrRate2 * 2300
                    OptDpt0.Text = ProSinMdl01.DPT1

                End If
                If Trim(ProSinMdl01.DistDir2) <> "" Then
                    OptDpt1.Visible = True
                    OptDpt1.Top = ScrRate * 540
                    OptDpt1.Left = ScrRate2 * 200
                    OptDpt1.Height = ScrRate * 300
                    OptDpt1.Width = ScrRate2 * 2300
                    OptDpt1.Text = ProSinMdl01.DPT2
                End If
                If Trim(ProSinMdl01.DistDir3) <> "" Then
                    OptDpt2.Visible = True
                    OptDpt2.Top = ScrRate * 880
                    OptDpt2.Left = ScrRate2 * 200
                    OptDpt2.Height = ScrRate * 300
                    OptDpt2.Width = ScrRate2 * 2300
                    OptDpt2.Text = ProSinMdl01.DPT3
                End If
                If Trim(ProSinMdl01.DistDir4) <> "" Then
                    OptDpt3.Visible = True
                    OptDpt3.Top = ScrRate * 1220
                    OptDpt3.Left = ScrRate2 * 200
                    OptDpt3.Height = ScrRate * 300
                    OptDpt3.Width = ScrRate2 * 2300
                    OptDpt3.Text = ProSinMdl01.DPT4
                End If
                If Trim(ProSinMdl01.DistDir5) <> "" Then
                    OptDpt4.Visible = True
                    OptDpt4.Top = ScrRate * 1560
                    OptDpt4.Left = ScrRate2 * 200
                    OptDpt4.Height = ScrRate * 300
                    OptDpt4.Width = ScrRate2 * 2300
                    OptDpt4.Text = ProSinMdl01.DPT5
                End If
                ' The default is applied only while DEPTFST is "Y". Setting it to "N" stops later
                ' calls from re-checking an option or overwriting DEPTDIR. DptChoose "2" to "5"
                ' selects the matching option and directory. Any other value, such as "1" or
                ' blank, falls through to option 0 and DistDir.
                If DEPTFST = "Y" Then
                    DEPTFST = "N"
                    If ProSinMdl01.DptChoose = "2" Then
                        OptDpt1.Checked = True
                        DEPTDIR = ProSinMdl01.DistDir2
                    Else
                        If ProSinMdl01.DptChoose = "3" Then
                            OptDpt2.Checked = True
                            DEPTDIR = ProSinMdl01.DistDir3
                        Else
                            If ProSinMdl01.DptChoose = "4" Then
                                OptDpt3.Checked = True
                                DEPTDIR = ProSinMdl01.DistDir4
                            Else
                                If ProSinMdl01.DptChoose = "5" Then
                                    OptDpt4.Checked = True
                                    DEPTDIR = ProSinMdl01.DistDir5
                                Else
                                    OptDpt0.Checked = True
                                    DEPTDIR = ProSinMdl01.DistDir
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' This frame is wider than the five-option one, 4800 base units at left 200, so
                ' that it can hold two columns.
                FramDept.Visible = True
                FramDept.Top = Label27.Top + ScrRate * 300
                FramDept.Left = ScrRate2 * 200
                FramDept.Width = ScrRate2 * 4800
                FramDept.Height = ScrRate * 2000
                FramDept.Text = "那個部門的訂單"
                If Trim(ProSinMdl01.DistDir1) <> "" Then
                    OptDpt0.Visible = True
                    OptDpt0.Top = ScrRate * 200
                    OptDpt0.Left = ScrRate2 * 200
                    OptDpt0.Height = ScrRate * 300
                    OptDpt0.Width = ScrRate2 * 2200
                    OptDpt0.Text = ProSinMdl01.DPT1
                End If
                If Trim(ProSinMdl01.DistDir2) <> "" Then
                    OptDpt1.Visible = True
                    OptDpt1.Top = ScrRate * 540
                    OptDpt1.Left = ScrRate2 * 200
                    OptDpt1.Height = ScrRate * 300
                    OptDpt1.Width = ScrRate2 * 2200
                    OptDpt1.Text = ProSinMdl01.DPT2
                End If
                If Trim(ProSinMdl01.DistDir3) <> "" Then
                    OptDpt2.Visible = True
                    OptDpt2.Top = ScrRate * 880
                    OptDpt2.Left = ScrRate2 * 200
                    OptDpt2.Height = ScrRate * 300
                    OptDpt2.Width = ScrRate2 * 2200
                    OptDpt2.Text = ProSinMdl01.DPT3
                End If
                If Trim(ProSinMdl01.DistDir4) <> "" Then
                    OptDpt3.Visible = True
                    OptDpt3.Top = ScrRate * 1220
                    OptDpt3.Left = ScrRate2 * 200
                    OptDpt3.Height = ScrRate * 300
                    OptDpt3.Width = ScrRate2 * 2200
                    OptDpt3.Text = ProSinMdl01.DPT4
                End If
                If Trim(ProSinMdl01.DistDir5) <> "" Then
                    OptDpt4.Visible = True
                    OptDpt4.Top = ScrRate * 1560
                    OptDpt4.Left = ScrRate2 * 200
                    OptDpt4.Height = ScrRate * 300
                    OptDpt4.Width = ScrRate2 * 2200
                    OptDpt4.Text = ProSinMdl01.DPT5
                End If
                ' Options 5 to 8 and OptDpt10 form the right column at left 2500, reusing the same
                ' five top offsets as the left column. The tenth department is shown with
                ' OptDpt10, not OptDpt9.
                If Trim(ProSinMdl01.DistDir6) <> "" Then
                    OptDpt5.Visible = True
                    OptDpt5.Top = ScrRate * 200
                    OptDpt5.Left = ScrRate2 * 2500
                    OptDpt5.Height = ScrRate * 300
                    OptDpt5.Width = ScrRate2 * 2200
                    OptDpt5.Text = ProSinMdl01.DPT6
                End If
                If Trim(ProSinMdl01.DistDir7) <> "" Then
                    OptDpt6.Visible = True
                    OptDpt6.Top = ScrRate * 540
                    OptDpt6.Left = ScrRate2 * 2500
                    OptDpt6.Height = ScrRate * 300
                    OptDpt6.Width = ScrRate2 * 2200
                    OptDpt6.Text = ProSinMdl01.DPT7
                End If
                If Trim(ProSinMdl01.DistDir8) <> "" Then
                    OptDpt7.Visible = True
                    OptDpt7.Top = ScrRate * 880
                    OptDpt7.Left = ScrRate2 * 2500
                    OptDpt7.Height = ScrRate * 300
                    OptDpt7.Width = ScrRate2 * 2200
                    OptDpt7.Text = ProSinMdl01.DPT8
                End If
                If Trim(ProSinMdl01.DistDir9) <> "" Then
                    OptDpt8.Visible = True
                    OptDpt8.Top = ScrRate * 1220
                    OptDpt8.Left = ScrRate2 * 2500
                    OptDpt8.Height = ScrRate * 300
                    OptDpt8.Width = ScrRate2 * 2200
                    OptDpt8.Text = ProSinMdl01.DPT9
                End If
                If Trim(ProSinMdl01.DistDir10) <> "" Then
                    OptDpt10.Visible = True
                    OptDpt10.Top = ScrRate * 1560
                    OptDpt10.Left = ScrRate2 * 2500
                    OptDpt10.Height = ScrRate * 300
                    OptDpt10.Width = ScrRate2 * 2200
                    OptDpt10.Text = ProSinMdl01.DPT10
                End If
                ' The choice works as in the five-option branch, extended to "6" through "10". The
                ' comparison is by string, so "10" must match exactly. Anything unmatched selects
                ' option 0 with DistDir.
                If DEPTFST = "Y" Then
                    DEPTFST = "N"
                    If ProSinMdl01.DptChoose = "2" Then
                        OptDpt1.Checked = True
                        DEPTDIR = ProSinMdl01.DistDir2
                    Else
                        If ProSinMdl01.DptChoose = "3" Then
                            OptDpt2.Checked = True
                            DEPTDIR = ProSinMdl01.DistDir3
                        Else
                            If ProSinMdl01.DptChoose = "4" Then
                                OptDpt3.Checked = True
                                DEPTDIR = ProSinMdl01.DistDir4
                            Else
                                If ProSinMdl01.DptChoose = "5" Then
                                    OptDpt4.Checked = True
                                    DEPTDIR = ProSinMdl01.DistDir5
                                Else
                                    If ProSinMdl01.DptChoose = "6" Then
                                        OptDpt5.Checked = True
                                        DEPTDIR = ProSinMdl01.DistDir6
                                    Else
                                        If ProSinMdl01.DptChoose = "7" Then
                                            OptDpt6.Checked = True
                                            DEPTDIR = ProSinMdl01.DistDir7
                                        Else
                                            If ProSinMdl01.DptChoose = "8" Then
                                                OptDpt7.Checked = True
                                                DEPTDIR = ProSinMdl01.DistDir8
                                            Else
                                                If ProSinMdl01.DptChoose = "9" Then
                                                    OptDpt8.Checked = True
                                                    DEPTDIR = ProSinMdl01.DistDir9
                                                Else
                                                    If ProSinMdl01.DptChoose = "10" Then
                                                        OptDpt10.Checked = True
                                                        DEPTDIR = ProSinMdl01.DistDir10
                                                    Else
                                                        OptDpt0.Checked = True
                                                        DEPTDIR = ProSinMdl01.DistDir
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' NET1 takes DistDir1 and code "1". SIN and BIG take DistDir and whatever DptChoose
            ' holds, with no option shown. Only this branch sets DEPTCODE; the frame branches
            ' leave it unchanged.
            If ProSinMdl01.NETORSIN = "NET1" Then
                DEPTDIR = ProSinMdl01.DistDir1
                DEPTCODE = "1"
            Else
                DEPTDIR = ProSinMdl01.DistDir
                DEPTCODE = ProSinMdl01.DptChoose
            End If
        End If
        ' Tutorial mode is on when TutorStatus is "Y" or "X". Step 15 moves to 16. Arriving again
        ' at 16 warns that the system has already walked through the five packing methods once.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If PkItemTrn = 15 Then
                PkItemTrn = 16
            Else
                If PkItemTrn = 16 Then
                    MsgBox("系統已經幫你做過了一次五種裝箱方式 !!! ")
                End If
            End If
            ' PkaddItemValue runs on every tutorial entry, after the step adjustment. The checks
            ' for 17 and 1 below read PkItemTrn as it stands after that call.
            PkaddItemValue()
            ' Step 17 is the closing message. It tells the user to reopen the packing list from
            ' the shipping menu to print or export it, and to press PageDown to return.
            If PkItemTrn = 17 Then
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 4200
                LblExp20.Left = Me.Left + ScrRate2 * 100
                LblExp20.Height = ScrRate * 800
                LblExp20.Text = "系統已經教你做了一張 Packing List ! 內容包含了 5 種裝箱方式的輸入方法 !" & vbCrLf & _
                "如果你還不明瞭的話 ! 你可以再來一次教學 !" & vbCrLf & vbCrLf & _
                "如果你想要印出來或轉 EXCEL 的話, 請回主畫面, 關閉教學模式, 在[船務一]功能表" & vbCrLf & _
                "點選[裝箱單資料修刪插印]那項程序, 選P/I, 進修改畫面. 就可以印表或轉EXCEL了 !" & vbCrLf & vbCrLf & _
                "看完後請你按 PageDown 鍵 回主畫面 !!!!"
            End If
            ' Step 1 introduces entry: automatic box numbering for items with a standard pack, net
            ' of quantity already shipped, and several orders from one customer on one packing
            ' list. Unlike the step 17 message, this one also sets its width, to the form width
            ' less 500.
            If PkItemTrn = 1 Then
                LblExp20.Visible = True
                LblExp20.ForeColor = Color.Red
                LblExp20.BorderStyle = BorderStyle.FixedSingle
                LblExp20.Top = Me.Top + ScrRate * 4200
                LblExp20.Left = Me.Left + ScrRate2 * 300
                LblExp20.Height = ScrRate * 800
                LblExp20.Width = Me.Width - ScrRate2 * 500
                LblExp20.Text = "這個畫面就開始正式要輸入 Packing List 了 ! " & vbCrLf & _
                "1. 系統會為有[標準包裝]的項目自動編箱號, 數量是會扣掉已經出過貨的 ! " & vbCrLf & _
                "2. 本系統一張裝箱單是可以容許很多張訂單的貨一起出的. 當然要注意是要同一個客戶的訂單 !" & vbCrLf & _
                "3. 有不足一箱惑[多樣多箱]惑[零件分裝]的部分 !  在這個[互動式教學]會教導你 ! "
            End If

        End If

        ' Every path ends with focus on the PI number box, Text20.
        Text20.Focus()
    End Sub
End Class
