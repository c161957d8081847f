' Builds the screen where the user says which order a packed item ships from, and then takes the
' department choice for it. PiNbrChs hides the earlier controls and sizes the form. It lays out
' rows of captions and input boxes, and shows a button that switches the key mode between
' order-line number and customer sequence number. It then shows department option buttons or fills
' the department directly, depending on ProSinMdl01.NETORSIN. The shared state ItmOrCsRec is
' flipped by CmdItmCsRec_Click1. DEPTDIR and DEPTCODE are written either by the non-option branch
' of PiNbrChs or by the OptDpt click handlers, so the last writer wins.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Partial Public Class ExpPkTutor
    Inherits Form

    ''' <summary>
    ''' Rebuilds the whole layout on each call, so it can be re-entered to return to this screen.
    ''' Positions scale vertical values by ScrRate and horizontal values by ScrRate2. In tutorial
    ''' mode for "BIG" it also moves the tutorial step on and shows guidance text.
    ''' </summary>
    Sub PiNbrChs()
        '|選 P.I. 及 HEAD
        Call ControlHide()
        ' Both hide routines run before any control is shown, so only the controls made visible
        ' below remain on screen.
        Call ControlHide2()
        ' Multiplying by zero pins the form to the origin whatever the scale factors are; the size
        ' is a 9600 by 7200 base scaled the same way.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Width = ScrRate2 * 9600
        Me.Height = ScrRate * 7200
        ' These module-level string flags are reset every time the screen is built, so values left
        ' from an earlier pass do not carry over.
        TXT1SHOW = "1"
        MORE = "N"
        Opt7True = ""
        Opt8True = ""
        BgnPinbrChs = "Y"
        Label20.Text = "   此項是由何單出貨 !"
        ' Any ItmOrCsRec value other than "CSREC" gives the order-line caption. The button text
        ' below tests for "ITM" instead, and the click handler keeps the value to one of those
        ' two.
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
        ' Text20 is preloaded with PINO. Each MaxLength matches the digit limit written in its
        ' caption, and the loop below reuses the same limits to size the boxes.
        Text20.MaxLength = 14
        Text20.Text = PINO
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
        '|orgstx/disstx/PO/CTNQTY/CTNSIZE
        For J As Integer = 0 To 7
            If J = 0 Then
                MaxLen = 14
            End If
            If J = 1 Or J = 6 Then
                MaxLen = 5
            End If
            If J = 2 Or J = 3 Or J = 4 Or J = 5 Then
                MaxLen = 22
            End If
            If J = 7 Then
                MaxLen = 7
            End If
            ' The control name is built as a string, so J = 0 to 7 addresses Label20 through
            ' Label27 and Text20 through Text27.
            Controls("Label2" & J).Visible = True
            Controls("Label2" & J).Height = ScrRate * 290
            Controls("Label2" & J).Left = ScrRate2 * 100
            Controls("Label2" & J).Top = ScrRate * 1000 + ScrRate * J * 290
            Controls("Label2" & J).Width = ScrRate2 * 2000
            ' Only rows 0 to 5 get a side label at left 4800. "Label1" & (J + 100) yields the
            ' names Label1100 through Label1105.
            If J < 6 Then
                Controls("Label1" & (J + 100)).Visible = True
                Controls("Label1" & (J + 100)).Top = ScrRate * 1000 + ScrRate * J * 290
                Controls("Label1" & (J + 100)).Left = ScrRate2 * 4800
                Controls("Label1" & (J + 100)).Width = ScrRate2 * 3000
                Controls("Label1" & (J + 100)).Height = ScrRate * 290
            End If
            Controls("Text2" & J).Visible = True
            Controls("Text2" & J).Height = ScrRate * 290
            Controls("Text2" & J).Left = ScrRate2 * 2010
            Controls("Text2" & J).Top = ScrRate * 1000 + ScrRate * J * 290
            Controls("Text2" & J).Width = ScrRate2 * MaxLen * 120
            ' When MAUT is "1", rows 4 and 5 (the customer and factory number boxes) are disabled.
            ' Their other inputs stay usable.
            If MAUT = "1" Then
                If J = 4 Or J = 5 Then
                    Controls("Text2" & J).Enabled = False
                End If
            End If
        Next
        Label28.Visible = True
        Label28.ForeColor = Color.Blue
        ' Label28 sits just right of Text26, so it must come after the loop that sets Text26's
        ' position and width.
        Label28.Left = Text26.Left + Text26.Width
        Label28.Top = Label26.Top
        Label28.Height = ScrRate * 300
        Label28.Width = ScrRate2 * 1500
        Label28.Text = "輸入訂單筆號按 ENTER 就會計算箱數"
        Cmd20.Visible = True
        Cmd20.Top = ScrRate * 800
        Cmd20.Left = ScrRate2 * 7100
        Cmd20.Height = ScrRate * 800
        Cmd20.Width = ScrRate2 * 2000
        ' FontRate scales the font size the same way ScrRate and ScrRate2 scale geometry.
        Cmd20.Font = New Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        Cmd20.ForeColor = Color.Red
        Cmd20.Text = "或點此進入下一畫面"
        CmdItmCsRec.Visible = True
        ' Anchored to Text21 after the loop has placed it, 100 scaled units to its right.
        CmdItmCsRec.Top = Text21.Top
        CmdItmCsRec.Left = Text21.Left + Text21.Width + ScrRate2 * 100
        CmdItmCsRec.Height = ScrRate * 300
        CmdItmCsRec.Width = ScrRate2 * 1500
        ' The button always offers the mode that is not active, using the same texts the click
        ' handler sets.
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
        ' FRTCAC "2" labels the volume in CBM; any other value labels it CFT. The totals are shown
        ' as they are, without conversion.
        If ExpTableStru.FRTCAC = "2" Then
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CBM  總毛重: " & TTGW & " KGS"
        Else
            LblExp3.Text = ">> 目前共: " & TTPKG & " 箱   總材積: " & TTMEA & " CFT  總毛重: " & TTGW & " KGS"
        End If

        ' Three layouts. NET2 to NET5 get one column of up to five options in a narrow frame. Any
        ' other value except NET1, SIN and BIG gets two columns of up to ten options. NET1, SIN
        ' and BIG get no frame, and the department is set directly in the else branch.
        If ProSinMdl01.NETORSIN <> "NET1" And ProSinMdl01.NETORSIN <> "SIN" And ProSinMdl01.NETORSIN <> "BIG" Then
            If ProSinMdl01.NETORSIN = "NET2" Or ProSinMdl01.NETORSIN = "NET3" Or ProSinMdl01.NETORSIN = "NET4" Or ProSinMdl01.NETORSIN = "NET5" Then
                FramDept.Visible = True
                FramDept.Top = Label27.Top + ScrRate * 300
                FramDept.Left = ScrRate2 * 1500
                FramDept.Width = ScrRate2 * 2600
                FramDept.Height = ScrRate * 2000
                FramDept.Text = "那個部門的訂單"
                '|第一選項
                If Trim(ProSinMdl01.DistDir1) <> "" Then
                    OptDpt0.Visible = True
                    OptDpt0.Top = ScrRate * 200
                    OptDpt0.Left = ScrRate2 * 200
                    OptDpt0.Height = ScrRate * 300
                    OptDpt0.Width = ScrRate2 * 2300
                    OptDpt0.Text = ProSinMdl01.DPT1
                End If
                '|第二選項
                If Trim(ProSinMdl01.DistDir2) <> "" Then
                    OptDpt1.Visible = True
                    OptDpt1.Top = ScrRate * 540
                    OptDpt1.Left = ScrRate2 * 200
                    OptDpt1.Height = ScrRate * 300
                    OptDpt1.Width = ScrRate2 * 2300
                    OptDpt1.Text = ProSinMdl01.DPT2
                End If
                '|第三選項
                If Trim(ProSinMdl01.DistDir3) <> "" Then
                    OptDpt2.Visible = True
                    OptDpt2.Top = ScrRate * 880
                    OptDpt2.Left = ScrRate2 * 200
                    OptDpt2.Height = ScrRate * 300
                    OptDpt2.Width = ScrRate2 * 2300
                    OptDpt2.Text = ProSinMdl01.DPT3
                End If
                '|第四選項
                If Trim(ProSinMdl01.DistDir4) <> "" Then
                    OptDpt3.Visible = True
                    OptDpt3.Top = ScrRate * 1220
                    OptDpt3.Left = ScrRate2 * 200
                    OptDpt3.Height = ScrRate * 300
                    OptDpt3.Width = ScrRate2 * 2300
                    OptDpt3.Text = ProSinMdl01.DPT4
                End If
                '|第五選項
                If Trim(ProSinMdl01.DistDir5) <> "" Then
                    OptDpt4.Visible = True
                    OptDpt4.Top = ScrRate * 1560
                    OptDpt4.Left = ScrRate2 * 200
                    OptDpt4.Height = ScrRate * 300
                    OptDpt4.Width = ScrRate2 * 2300
                    OptDpt4.Text = ProSinMdl01.DPT5
                End If
                ' The default is applied only while DEPTFST is "Y", and the flag is then cleared,
                ' so later rebuilds leave the user's pick alone. An unrecognised DptChoose falls
                ' back to the first option. Checking a button here does not itself assign DEPTDIR
                ' or DEPTCODE in this file.
                If DEPTFST = "Y" Then
                    DEPTFST = "N"
                    If ProSinMdl01.DptChoose = "2" Then
                        OptDpt1.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "3" Then
                        OptDpt2.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "4" Then
                        OptDpt3.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "5" Then
                        OptDpt4.Checked = True
                    Else
                        OptDpt0.Checked = True
                    End If
                End If
            Else
                ' The two-column layout uses a wider frame starting at left 200. Options six to
                ' ten go in a second column at left 2500, with the same vertical steps as the
                ' first.
                FramDept.Visible = True
                FramDept.Top = Label27.Top + ScrRate * 300
                FramDept.Left = ScrRate2 * 200
                FramDept.Width = ScrRate2 * 4800
                FramDept.Height = ScrRate * 2000
                FramDept.Text = "那個部門的訂單"
                '|第一選項
                If Trim(ProSinMdl01.DistDir1) <> "" Then
                    OptDpt0.Visible = True
                    OptDpt0.Top = ScrRate * 200
                    OptDpt0.Left = ScrRate2 * 200
                    OptDpt0.Height = ScrRate * 300
                    OptDpt0.Width = ScrRate2 * 2200
                    OptDpt0.Text = ProSinMdl01.DPT1
                End If
                '|第二選項
                If Trim(ProSinMdl01.DistDir2) <> "" Then
                    OptDpt1.Visible = True
                    OptDpt1.Top = ScrRate * 540
                    OptDpt1.Left = ScrRate2 * 200
                    OptDpt1.Height = ScrRate * 300
                    OptDpt1.Width = ScrRate2 * 2200
                    OptDpt1.Text = ProSinMdl01.DPT2
                End If
                '|第三選項
                If Trim(ProSinMdl01.DistDir3) <> "" Then
                    OptDpt2.Visible = True
                    OptDpt2.Top = ScrRate * 880
                    OptDpt2.Left = ScrRate2 * 200
                    OptDpt2.Height = ScrRate * 300
                    OptDpt2.Width = ScrRate2 * 2200
                    OptDpt2.Text = ProSinMdl01.DPT3
                End If
                '|第四選項
                If Trim(ProSinMdl01.DistDir4) <> "" Then
                    OptDpt3.Visible = True
                    OptDpt3.Top = ScrRate * 1220
                    OptDpt3.Left = ScrRate2 * 200
                    OptDpt3.Height = ScrRate * 300
                    OptDpt3.Width = ScrRate2 * 2200
                    OptDpt3.Text = ProSinMdl01.DPT4
                End If
                '|第五選項
                If Trim(ProSinMdl01.DistDir5) <> "" Then
                    OptDpt4.Visible = True
                    OptDpt4.Top = ScrRate * 1560
                    OptDpt4.Left = ScrRate2 * 200
                    OptDpt4.Height = ScrRate * 300
                    OptDpt4.Width = ScrRate2 * 2200
                    OptDpt4.Text = ProSinMdl01.DPT5
                End If
                '|第六選項
                If Trim(ProSinMdl01.DistDir6) <> "" Then
                    OptDpt5.Visible = True
                    OptDpt5.Top = ScrRate * 200
                    OptDpt5.Left = ScrRate2 * 2500
                    OptDpt5.Height = ScrRate * 300
                    OptDpt5.Width = ScrRate2 * 2200
                    OptDpt5.Text = ProSinMdl01.DPT6
                End If
                '|第七選項
                If Trim(ProSinMdl01.DistDir7) <> "" Then
                    OptDpt6.Visible = True
                    OptDpt6.Top = ScrRate * 540
                    OptDpt6.Left = ScrRate2 * 2500
                    OptDpt6.Height = ScrRate * 300
                    OptDpt6.Width = ScrRate2 * 2200
                    OptDpt6.Text = ProSinMdl01.DPT7
                End If
                '|第八選項
                If Trim(ProSinMdl01.DistDir8) <> "" Then
                    OptDpt7.Visible = True
                    OptDpt7.Top = ScrRate * 880
                    OptDpt7.Left = ScrRate2 * 2500
                    OptDpt7.Height = ScrRate * 300
                    OptDpt7.Width = ScrRate2 * 2200
                    OptDpt7.Text = ProSinMdl01.DPT8
                End If
                '|第九選項
                If Trim(ProSinMdl01.DistDir9) <> "" Then
                    OptDpt8.Visible = True
                    OptDpt8.Top = ScrRate * 1220
                    OptDpt8.Left = ScrRate2 * 2500
                    OptDpt8.Height = ScrRate * 300
                    OptDpt8.Width = ScrRate2 * 2200
                    OptDpt8.Text = ProSinMdl01.DPT9
                End If
                '|第十選項
                If Trim(ProSinMdl01.DistDir10) <> "" Then
                    ' The tenth choice uses the control named OptDpt10.
                    OptDpt10.Visible = True
                    OptDpt10.Top = ScrRate * 1560
                    OptDpt10.Left = ScrRate2 * 2500
                    OptDpt10.Height = ScrRate * 300
                    OptDpt10.Width = ScrRate2 * 2200
                    OptDpt10.Text = ProSinMdl01.DPT10
                End If
                ' Same one-time default as the single-column case, extended to DptChoose "6"
                ' through "10". For example, DptChoose "7" checks OptDpt6, and anything else
                ' unmatched checks OptDpt0.
                If DEPTFST = "Y" Then
                    DEPTFST = "N"
                    If ProSinMdl01.DptChoose = "2" Then
                        OptDpt1.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "3" Then
                        OptDpt2.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "4" Then
                        OptDpt3.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "5" Then
                        OptDpt4.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "6" Then
                        OptDpt5.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "7" Then
                        OptDpt6.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "8" Then
                        OptDpt7.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "9" Then
                        OptDpt8.Checked = True
                    ElseIf ProSinMdl01.DptChoose = "10" Then
                        OptDpt10.Checked = True
                    Else
                        OptDpt0.Checked = True
                    End If
                End If
            End If
        Else
            ' NET1 always uses the first department, DistDir1 with code "1". SIN and BIG take
            ' DistDir and DptChoose straight from ProSinMdl01.
            If ProSinMdl01.NETORSIN = "NET1" Then
                DEPTDIR = ProSinMdl01.DistDir1
                DEPTCODE = "1"
            Else
                DEPTDIR = ProSinMdl01.DistDir
                DEPTCODE = ProSinMdl01.DptChoose
            End If
        End If
        ' The tutorial path runs only for "BIG" with TutorStatus "Y". A step of 15 advances to 16,
        ' and a step already at 16 shows a message and stays at 16. The checks for 17 and 1 run
        ' after PkaddItemValue, so they see whatever step value it leaves.
        If ProSinMdl01.NETORSIN = "BIG" Then
            If ExpBrarorexA.TutorStatus = "Y" Then
                If PkItemTrn = 15 Then
                    PkItemTrn = 16
                ElseIf PkItemTrn = 16 Then
                    MsgBox("系統已經幫你做過了一次五種裝箱方式 !!! ")
                End If
                PkaddItemValue()
                If PkItemTrn = 17 Then
                    ' The closing tutorial note is placed relative to the form's Top and Left,
                    ' which are 0 here. This branch sets no width, so the label keeps the width it
                    ' already has.
                    LblExp20.Visible = True
                    LblExp20.ForeColor = Color.Red
                    LblExp20.BorderStyle = BorderStyle.FixedSingle
                    LblExp20.Top = Me.Top + ScrRate * 3600
                    LblExp20.Left = Me.Left + ScrRate2 * 100
                    LblExp20.Height = ScrRate * 800
                    LblExp20.Text = "系統已經教你做了一張 Packing List ! 內容包含了 5 種裝箱方式的輸入方法 !" & vbCrLf &
                       "如果你還不明瞭的話 ! 你可以再來一次教學 !" & vbCrLf & vbCrLf &
                       "如果你想要印出來或轉 EXCEL 的話, 請回主畫面, 關閉教學模式, 在[船務一]功能表" & vbCrLf &
                       "點選[裝箱單資料修刪插印]那項程序, 選P/I, 進修改畫面. 就可以印表或轉EXCEL了 !" & vbCrLf & vbCrLf &
                       "看完後請你按 PageDown 鍵 回主畫面 !!!!"
                End If
                ' Step 1 shows the introductory note, sized to the form width less 500 scaled
                ' units.
                If PkItemTrn = 1 Then
                    LblExp20.Visible = True
                    LblExp20.ForeColor = Color.Red
                    LblExp20.BorderStyle = BorderStyle.FixedSingle
                    LblExp20.Top = Me.Top + ScrRate * 3600
                    LblExp20.Left = Me.Left + ScrRate2 * 300
                    LblExp20.Height = ScrRate * 800
                    LblExp20.Width = Me.Width - ScrRate2 * 500
                    LblExp20.Text = "這個畫面就開始正式要輸入 Packing List 了 ! 本系統與其他軟體軟體不同的是我們是用裝箱單去產生 Invoice 的. 理由如下:" & vbCrLf &
                                    " " & vbCrLf &
                                    "1. 您要出貨時一定會有工廠給你的包裝明細, 然後你才能去輸入真正的材積重量及編箱號 ! 才通知工廠箱號. 用 Invoice [P/I] 去自動" & vbCrLf &
                                    "   安排箱號時[標準包裝], 與實際數量的材積重量不一樣要怎麼辦 ? 不夠一箱, 多樣多箱, 零件分裝 要如何處理 ! 分批出貨又要如何" & vbCrLf &
                                    "   處理 ?" & vbCrLf &
                                    "2. 你的客戶可能在一段時內有好多張訂單在你手上, 有時你需要這張訂單出一些, 那張訂單出一些來湊成一整櫃時, 一張 Involice 就" & vbCrLf &
                                    "   會有好幾張訂單的貨 ! 你要怎樣去用 P/I 去產生 Packing List ?" & vbCrLf & vbCrLf &
                                    "這就是理論與實務觀念上的差異, 做過貿易的都知道我說的這些狀況是經常會有的 ! 除非你自己是工廠, 你要求你的客戶每個 Item 至少" & vbCrLf &
                                    "要訂一箱的貨, 而且你一定整張訂單一次出完, 你也從來不向其他同業調貨 ! 那你就可以自動產生 Packing List !" & vbCrLf
                End If
            End If
        End If
        ' Focus goes to Text20 last, after every control is visible, so typing starts in the first
        ' field.
        Text20.Focus()
    End Sub
    ''' <summary>
    ''' Flips ItmOrCsRec between "ITM" and "CSREC", and any other value becomes "ITM". It updates
    ''' the caption and button with the same texts PiNbrChs uses, so the screen matches without a
    ''' rebuild.
    ''' </summary>
    Private Sub CmdItmCsRec_Click1(sender As Object, e As EventArgs) Handles CmdItmCsRec.Click
        If ItmOrCsRec = "ITM" Then
            ItmOrCsRec = "CSREC"
            Label21.Text = "1. 客單序號[最多 5碼]"
            CmdItmCsRec.Text = "改為依訂單筆號"
        Else
            ItmOrCsRec = "ITM"
            Label21.Text = "1. 訂單筆號[最多 5碼]"
            CmdItmCsRec.Text = "改為依客戶序號"
        End If
    End Sub
    ''' <summary>
    ''' Each option handler checks its own button and records its department. The code is the
    ''' option's 1-based position as text, for example OptDpt2 gives "3" with DistDir3. This
    ''' overwrites any value set by the non-option branch of PiNbrChs.
    ''' </summary>
    Private Sub OptDpt0_Click(sender As Object, e As EventArgs) Handles OptDpt0.Click
        OptDpt0.Checked = True
        DEPTDIR = ProSinMdl01.DistDir1
        DEPTCODE = "1"
    End Sub
    ''' <summary>
    ''' Second option: DistDir2 with code "2".
    ''' </summary>
    Private Sub OptDpt1_Click(sender As Object, e As EventArgs) Handles OptDpt1.Click
        OptDpt1.Checked = True
        DEPTDIR = ProSinMdl01.DistDir2
        DEPTCODE = "2"
    End Sub
    ''' <summary>
    ''' Third option: DistDir3 with code "3".
    ''' </summary>
    Private Sub OptDpt2_Click(sender As Object, e As EventArgs) Handles OptDpt2.Click
        OptDpt2.Checked = True
        DEPTDIR = ProSinMdl01.DistDir3
        DEPTCODE = "3"
    End Sub
End Class
