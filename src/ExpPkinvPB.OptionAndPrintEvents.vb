' Event handlers for the packing/invoice print form. They toggle print options, move focus among
' the Text50–Text55 boxes, build a page-options screen, start printing and return to the calling
' screen. The handlers share class-level state: T1 holds the index of the current input box,
' PSETRTN records that the page-options screen is showing, and ExpTableStru.PRTFORM together with
' CaseType decides which keys and branches apply. CmdPrtMore_Click1 must run before
' CmdReturn_Click1 for the return to go back to PkInvPrtKind instead of closing the record sets
' and leaving. CmdPrtSend_Click1 hands off either to PkInRcdChk or to NtuMoreDesAToF, which builds
' a six-line entry screen.
Imports System.Drawing.Color ''2021/10/15
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NtuMoreDesAToF looks up Label210, Label20–Label25 and Text70–Text75 by name through
    ''' Me.Controls, so renaming any of them breaks that lookup at run time.
    ''' </summary>
    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Assigned from Text55 only in CmdPrtSend_Click1 when CaseType is "RT"; nothing in these
    ''' handlers reads it back.
    ''' </summary>
    Dim MOTODR As String
    ''' <summary>
    ''' Flips TaxIndex between "Y" and an empty string, and the button caption shows which ordering
    ''' the next invoice print will use. Any value other than "Y", including empty, becomes "Y" on
    ''' the next click.
    ''' </summary>
    Private Sub CmdEsc_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdEsc.Click
        If TaxIndex <> "Y" Then
            TaxIndex = "Y"
            CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
        Else
            TaxIndex = ""
            CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
        End If
    End Sub


    ''' <summary>
    ''' OptRmk0 and OptRmk1 clear each other explicitly, so exactly one stays checked after either
    ''' click. CmdPrtSend_Click1 reads OptRmk0.Checked.
    ''' </summary>
    Private Sub OptRmk0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptRmk0.Click
        OptRmk0.Checked = True
        OptRmk1.Checked = False

    End Sub
    Private Sub OptRmk1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptRmk1.Click
        OptRmk1.Checked = True
        OptRmk0.Checked = False

    End Sub
    ''' <summary>
    ''' The Text5x click handlers set T1 to the digit in the box name, and the KeyDown handler reads
    ''' T1 to choose the next box. T1 changes only through these clicks and the Enter/Up/Down moves
    ''' below, so focus that arrives by Tab or code keeps the old index.
    ''' </summary>
    Private Sub Text50_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text50.Click
        T1 = 0
    End Sub
    Private Sub Text51_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text51.Click
        T1 = 1
    End Sub
    Private Sub Text52_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text52.Click
        T1 = 2
    End Sub
    Private Sub Text53_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text53.Click
        T1 = 3
    End Sub
    Private Sub Text54_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text54.Click
        T1 = 4
    End Sub
    Private Sub Text55_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text55.Click
        T1 = 5
    End Sub
    ''' <summary>
    ''' One handler serves all six boxes. It reads the stored T1, not eventSender, to know the
    ''' current box, moves focus, then updates T1 so the next key press starts from the new box.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text55.KeyDown, Text54.KeyDown, Text53.KeyDown, Text52.KeyDown, Text51.KeyDown, Text50.KeyDown
        T1 = T1

        ' In "RT" cases the five listed print forms cycle through all six boxes, and every other
        ' print form uses the fixed route below. Any key other than Enter, Down or Up falls
        ' through with no effect.
        If CaseType = "RT" Then
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If T1 <= 5 Then
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Return) Then
                        If T1 < 5 Then
                            ' & binds more loosely than +, so this builds "Text5" & (T1 + 1): with
                            ' T1 = 2 it focuses Text53 and then stores 3.
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                        If T1 < 5 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    ' Up wraps around: from Text50 (T1 = 0) focus goes to Text55 and T1 becomes 5,
                    ' and from Text53 it goes to Text52 with T1 = 2.
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                        If T1 > 0 Then
                            Me.Controls("Text5" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text55.Focus()
                            T1 = 5
                        End If
                    End If
                End If
            Else
                ' These blocks are exclusive. Only the block matching T1 at the key press runs, so
                ' a single key press moves focus one step. Splitting them into separate If blocks
                ' would let one key press pass through several of them.
                If T1 = 0 Or T1 = 1 Or T1 = 2 Then
                    ' Text50–Text52 are treated as one entry point. Enter or Down jumps to Text53,
                    ' and Up jumps to Text54.
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Return) Then
                        Text53.Focus()
                        T1 = 3
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                        Text53.Focus()
                        T1 = 3
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                        Text54.Focus()
                        T1 = 4
                    End If
                ElseIf T1 = 3 Then
                    ' The remaining boxes form the loop Text53 → Text54 → Text55 → Text50 for
                    ' Enter/Down. Up goes back one step, except that from Text53 it returns to
                    ' Text50.
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Return) Then
                        Text54.Focus()
                        T1 = 4
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                        Text54.Focus()
                        T1 = 4
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                        Text50.Focus()
                        T1 = 0
                    End If
                ElseIf T1 = 4 Then
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Return) Then
                        Text55.Focus()
                        T1 = 5
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                        Text55.Focus()
                        T1 = 5
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                        Text53.Focus()
                        T1 = 3

                    End If

                ElseIf T1 = 5 Then
                    ' From Text55, Enter or Down wraps to Text50 with T1 = 0, and Up goes to
                    ' Text54 with T1 = 4.
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Return) Then
                        Text50.Focus()
                        T1 = 0
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                        Text50.Focus()
                        T1 = 0
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                        Text54.Focus()
                        T1 = 4


                    End If
                End If
            End If
        Else
            ' Outside "RT" cases only Text50–Text52 take part. With T1 = 2, Down wraps to Text50
            ' and T1 = 0. If T1 is 3–5 from an earlier click, the key press is ignored. Print
            ' forms outside the list ignore the keys entirely.
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" _
            Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If T1 <= 2 Then
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Return) Then
                        If T1 < 2 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Down) Then
                        If T1 < 2 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If (eventArgs.KeyCode = System.Windows.Forms.Keys.Up) Then
                        If T1 > 0 Then
                            Me.Controls("Text5" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text52.Focus()
                            T1 = 2
                        End If
                    End If
                End If
            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' The OptBnd, OptOmk and OptAcnt handlers all end by putting focus on Text50, so after picking
    ''' an option the user is back at the first input box. T1 is not reset here.
    ''' </summary>
    Private Sub OptBnd1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptBnd1.Click

        Text50.Focus()


    End Sub
    Private Sub OptBnd2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptBnd2.Click

        Text50.Focus()

    End Sub
    ''' <summary>
    ''' When PRTFORM is "PRCADJ" nothing happens. Otherwise, print forms outside the five listed
    ''' show a reminder about how invoice line numbers are filled, and focus then moves to Text50.
    ''' </summary>
    Private Sub OptKind1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptKind1.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then

        Else
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK") Then
            Else : MsgBox("挑選 JALRINEX 價時, INVOICE 的筆號會依照工廠代碼的順序自動填 1,2,3...等. 不是 P/I 的筆號或原始編號 !! 特此提醒 !!")
            End If
            Text50.Focus()
        End If


    End Sub
    Private Sub OptKind2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptKind2.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else

        End If
    End Sub
    Private Sub OptKind3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptKind3.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else

        End If
    End Sub
    Private Sub OptKind4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Optkind4.Click


    End Sub
    Private Sub OptOmk1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptOmk1.Click
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then
            If ExpTableStru.MPUMK <> "P" Then
            Else
            End If
        End If
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
        End If
        Text50.Focus()
    End Sub
    Private Sub OptOmk2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptOmk2.Click
        Text50.Focus()

    End Sub
    Private Sub OptAcnt1_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAcnt1.Click
        If ExpTableStru.MPUMK <> "P" Then
        Else
        End If
        Text50.Focus()

    End Sub
    Private Sub OptAcnt2_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptAcnt2.Click
        Text50.Focus()

    End Sub
    ''' <summary>
    ''' When ProSinMdl01.MAUT is "1" a notice is shown. Focus still returns to Text50 either way.
    ''' </summary>
    Private Sub OptStk1_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptStk1.Click
        If ProSinMdl01.MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else

        End If
        Text50.Focus()

    End Sub

    Private Sub OptStk2_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptStk2.Click
        If ProSinMdl01.MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else

        End If
        Text50.Focus()

    End Sub
    ''' <summary>
    ''' PSETRTN = "R" means the page-options screen built by CmdPrtMore_Click1 is showing, so the
    ''' flag is cleared and control passes to PkInvPrtKind. Otherwise the form leaves through
    ''' CallPiRcReturnToPkstm.
    ''' </summary>
    Private Sub CmdReturn_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click


        If PSETRTN = "R" Then
            PSETRTN = ""
            PkInvPrtKind()

        Else
            ' Only these print forms use the Rs4/Conn4 pair, so it is closed only for them.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" _
                Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' The record set is closed before its connection. Setting RsOp4 to "N" records
                ' that the pair is no longer open.
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
            End If
            ' The shared record sets and connections are closed before returning to the calling
            ' screen.
            CloseRsConn()
            CallPiRcReturnToPkstm()

        End If
    End Sub
    ''' <summary>
    ''' Hides the current controls and lays out the page-options screen. ScrRate scales vertical
    ''' sizes and ScrRate2 scales horizontal ones. Each label below is placed from the Top + Height
    ''' of the one above, so resizing one moves everything under it.
    ''' </summary>
    Private Sub CmdPrtMore_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrtMore.Click
        Dim f As Integer
        ControlHide()
        ' Read by CmdReturn_Click1 to decide where "return" goes.
        PSETRTN = "R"
        Me.Top = ScrRate * 1000
        Me.Left = ScrRate2 * 1200
        Me.Height = ScrRate * 4400
        Me.Width = ScrRate2 * 7200
        FramPage.Visible = True
        FramPage.Top = ScrRate * 200
        FramPage.Left = ScrRate2 * 100
        FramPage.Height = ScrRate * 600
        FramPage.Width = ScrRate2 * 4600
        FramPage.Text = "頁數選項"

        ' Places OptPage0–OptPage2 side by side in FramPage. With ScrRate2 = 1, f = 2 gives Left =
        ' 100 + 2 × 1400 = 2900.
        For f = 0 To 2
            FramPage.Controls("OptPage" + CStr(f)).Visible = True
            FramPage.Controls("OptPage" + CStr(f)).Top = ScrRate * 200
            FramPage.Controls("OptPage" + CStr(f)).Height = ScrRate * 275
            FramPage.Controls("OptPage" + CStr(f)).Width = ScrRate2 * 1400
            FramPage.Controls("OptPage" + CStr(f)).Left = ScrRate2 * 100 + f * 1400 * ScrRate2
        Next f
        OptPage0.Text = "全部印"
        OptPage1.Text = "從某頁印"
        OptPage2.Text = "只印某頁"
        Label57.Visible = True
        Label57.Top = FramPage.Top + FramPage.Height + 200 * ScrRate
        Label57.Left = FramPage.Left
        Label57.Height = ScrRate * 400
        Label57.Width = ScrRate2 * 4000
        Label57.Text = "如選從某頁印或只印某頁時, 請於此輸入頁次 !"
        Text57.Visible = True
        Text57.Top = Label57.Top
        Text57.Left = Label57.Left + Label57.Width + 50 * ScrRate2
        Text57.Height = Label57.Height
        Text57.Width = ScrRate2 * 400
        ' The page number and copy count default to 1 when the box is blank or holds text that is
        ' not numeric. A numeric value from an earlier visit is kept.
        If (IsNumeric(Text57.Text) = False) Then
            Text57.Text = 1
        Else
            Text57.Text = Text57.Text


        End If

        Label58.Visible = True
        Label58.Top = Label57.Top + Label57.Height + 200 * ScrRate
        Label58.Left = Label57.Left
        Label58.Height = ScrRate * 400
        Label58.Width = ScrRate2 * 4000
        Label58.Text = "如果要印多次, 請於此輸入要印幾次 !"
        Text58.Visible = True
        Text58.Top = Label58.Top
        Text58.Left = Label58.Left + Label58.Width + 50 * ScrRate2
        Text58.Height = Label58.Height
        Text58.Width = ScrRate2 * 400

        If (IsNumeric(Text58.Text) = False) Then
            Text58.Text = 1
        Else
            Text58.Text = Text58.Text

        End If
        Label59.Visible = True
        Label59.Top = Label58.Top + Label58.Height + 100 * ScrRate
        Label59.Left = Label58.Left
        Label59.Height = ScrRate * 300
        Label59.Width = ScrRate2 * 2400
        Label59.Text = "簽字人內定如右, 可於此改:"
        Text59.Visible = True
        Text59.Top = Label59.Top
        Text59.Left = Label59.Left + Label59.Width + 50 * ScrRate2
        Text59.Height = Label59.Height
        Text59.Width = ScrRate2 * 4700
        ' The signer line is reset to its default and the second line is cleared each time this
        ' screen opens, so earlier edits are not carried over.
        Text59.Text = "AUTHORIZED SIGNATURE"

        Label510.Visible = True
        Label510.Top = Label59.Top + Label59.Height + 100 * ScrRate
        Label510.Left = Label59.Left
        Label510.Height = ScrRate * 300
        Label510.Width = ScrRate2 * 2400
        Label510.Text = "第    二    行:"
        Text510.Visible = True
        Text510.Top = Label510.Top
        Text510.Left = Label510.Left + Label510.Width + 50 * ScrRate2
        Text510.Height = Label510.Height
        Text510.Width = ScrRate2 * 4700
        Text510.Text = ""

        CmdPrtSend.Visible = True
        CmdPrtSend.Top = Text510.Top + Text510.Height + 200 * ScrRate
        CmdPrtSend.Left = Label510.Left
        CmdPrtSend.Height = ScrRate * 500
        CmdPrtSend.Width = ScrRate2 * 4800
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
        CmdReturn.Visible = True
        CmdReturn.Top = CmdPrtSend.Top
        CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdReturn.Height = ScrRate * 500
        CmdReturn.Width = ScrRate2 * 2100
        CmdReturn.Text = "回前一畫面"

    End Sub


    ''' <summary>
    ''' Hides the controls and starts the print. For "RT" cases and for non-NTU cases this sets
    ''' OTEXPN to "1" and calls PkInRcdChk. When Para3 is "NTU" it opens the six-line description
    ''' screen instead.
    ''' </summary>
    Private Sub CmdPrtSend_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrtSend.Click
        ControlHide()

        ' For these two print forms the click only hides the controls.
        If ExpTableStru.PRTFORM = "XXXPRCPRT" Or ExpTableStru.PRTFORM = "XXXPRCMAIL" Then
        Else


            If CaseType = "RT" Then
                If CaseType = "RT" Then
                    ' Text54 and Text55 are the two boxes that the "RT" key route reaches last.
                    ' Their trimmed values are stored before PkInRcdChk runs.
                    ExpTableStru.MACODR = Trim(Text54.Text)
                    MOTODR = Trim(Text55.Text)
                    If OptRmk0.Checked = True Then

                    End If
                End If
                OTEXPN = "1"
                PkInRcdChk()
            Else
                ' In the NTU path OTEXPN is not set here and PkInRcdChk is not called from this
                ' handler.
                If Para3 = "NTU" Then
                    NtuMoreDesAToF()
                Else
                    OTEXPN = "1"
                    PkInRcdChk()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Resizes the form and shows six labelled lines, Text70–Text75, each limited to 80 characters,
    ''' under a title in Label210. It then focuses the first line so T1 = 0 matches the box the user
    ''' starts in.
    ''' </summary>
    Sub NtuMoreDesAToF()
        Dim J As Integer
        ControlHide()
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        Label210.Visible = True
        Label210.Top = ScrRate * 200
        Label210.Left = ScrRate2 * 200
        Label210.Height = ScrRate * 300
        Label210.Width = ScrRate2 * 9200
        Label210.Text = "出大陸專用, 請先將大品名輸入到下面的空格中 !! 輸好後 按 PageDown !!"

        ' J runs 0–5, so the names built are Label20–Label25 and Text70–Text75. Row J is placed at
        ' (J + 2) × 300 × ScrRate, which leaves the first two rows for the title.
        For J = 0 To 5

            Me.Controls("Label2" & J).Visible = True
            Me.Controls("Label2" & J).Top = (J + 2) * ScrRate * 300
            Me.Controls("Label2" & J).Left = ScrRate2 * 0
            Me.Controls("Label2" & J).Height = ScrRate * 300
            Me.Controls("Label2" & J).Width = ScrRate2 * 1000

            Me.Controls("Text7" & J).Visible = True
            ' Each text box takes its Top from Label2(J), so it lines up with the label placed
            ' just above in the same pass.
            Me.Controls("Text7" & J).Top = Label2(J).Top
            Me.Controls("Text7" & J).Left = ScrRate * 1050
            Me.Controls("Text7" & J).Height = ScrRate * 300
            Me.Controls("Text7" & J).Width = ScrRate2 * 8500


        Next J
        Label20.Text = "第 1 行"
        Label21.Text = "第 2 行"
        Label22.Text = "第 3 行"
        Label23.Text = "第 4 行"
        Label24.Text = "第 5 行"
        Label25.Text = "第 6 行"
        ' The 80-character limit applies only to typing in these boxes. Longer text set from code
        ' is not cut.
        Text70.MaxLength = 80
        Text71.MaxLength = 80
        Text72.MaxLength = 80
        Text73.MaxLength = 80
        Text74.MaxLength = 80
        Text75.MaxLength = 80

        Text70.Focus()

    End Sub
    ''' <summary>
    ''' As with the Text5x boxes, clicking a line stores its index in T1, here 0–5 for
    ''' Text70–Text75.
    ''' </summary>
    Private Sub Text70_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text70.Click
        T1 = 0
    End Sub
    Private Sub Text71_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text71.Click
        T1 = 1
    End Sub
    Private Sub Text72_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text72.Click
        T1 = 2
    End Sub
    Private Sub Text73_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text73.Click
        T1 = 3
    End Sub
    Private Sub Text74_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text74.Click
        T1 = 4
    End Sub
    Private Sub Text75_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

End Class
