' Keyboard and click navigation for the form's entry boxes Text50 to Text55, plus the handlers
' behind its option buttons and its print-more, send and return buttons. Each box's Click stores
' its index, 0 to 5, in T1, and the shared KeyDown handler reads T1 to pick the next box. T1 must
' therefore match the focused box, or Enter, Down and Up jump from the wrong place. Which boxes
' are in the ring depends on CaseType and ExpTableStru.PRTFORM. CmdPrtMore lays out a
' page-and-copies panel and sets PSETRTN to "R", which CmdReturn later checks to go back to
' PkInvPrtKind instead of closing record sets and leaving. CmdPrtSend hides that panel and calls
' PkInRcdChk.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form
#Region "Windows 窗體設計器產生的程式碼 "
#End Region
    ''' <summary>
    ''' Set in CmdPrtSend from the trimmed Text55 when CaseType is "RT".
    ''' </summary>
    Dim MOTODR As String
    ''' <summary>
    ''' Clicking a box records its index in T1 so the next Enter or arrow key starts from here;
    ''' Text51 to Text55 do the same with 1 to 5.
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
    ''' One handler serves all six boxes; after each Focus call it updates T1 so the next key press
    ''' starts from the new box. Keys other than Enter, Down and Up leave focus and T1 unchanged.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text55.KeyDown, Text54.KeyDown, Text53.KeyDown, Text52.KeyDown, Text51.KeyDown, Text50.KeyDown
        T1 = T1
        ' With CaseType "RT", the five listed forms ring through all six boxes; any other form
        ' uses a fixed ring of 0, 3, 4, 5, where Text51 and Text52 are reached only by clicking.
        If CaseType = "RT" Then
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" _
            Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' Enter and Down step forward and Up steps back, both wrapping: from 5, Down goes
                ' to Text50, and from 0, Up goes to Text55.
                If T1 <= 5 Then
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                        If T1 < 5 Then
                            ' The & operator binds looser than +, so with T1 = 2 the name is
                            ' "Text5" & 3, that is "Text53", not "Text521".
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                        If T1 < 5 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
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
                ' Boxes 0, 1 and 2 all step forward to Text53 and back to Text54; for example,
                ' with T1 = 1, Up lands on Text54 and sets T1 to 4.
                If T1 = 0 Or T1 = 1 Or T1 = 2 Then
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                        Text53.Focus()
                        T1 = 3
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                        Text53.Focus()
                        T1 = 3
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                        Text54.Focus()
                        T1 = 4
                    End If
                ElseIf T1 = 3 Then
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                        Text54.Focus()
                        T1 = 4
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                        Text54.Focus()
                        T1 = 4
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                        Text50.Focus()
                        T1 = 0
                    End If
                ElseIf T1 = 4 Then
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                        Text55.Focus()
                        T1 = 5
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                        Text55.Focus()
                        T1 = 5
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                        Text53.Focus()
                        T1 = 3
                    End If
                ElseIf T1 = 5 Then
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                        Text50.Focus()
                        T1 = 0
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                        Text50.Focus()
                        T1 = 0
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                        Text54.Focus()
                        T1 = 4
                    End If
                End If
            End If
        Else
            ' Outside "RT", the seven listed forms ring only through Text50 to Text52, wrapping
            ' from 2 to 0 forward and from 0 to 2 back; any other form gets no key navigation
            ' here.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" _
            Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' If T1 is 3 or more because a box past Text52 was clicked, keys do nothing in
                ' this branch.
                If T1 <= 2 Then
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                        If T1 < 2 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                        If T1 < 2 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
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
    ''' Puts focus back on Text50, the first box of every ring, once the choice is made.
    ''' </summary>
    Private Sub OptNbr_Click(ByVal Index As Integer)
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' For PRCADJ, focus stays on the option button.
    ''' </summary>
    Private Sub OptDci_Click(ByVal Index As Integer)
        If ExpTableStru.PRTFORM <> "PRCADJ" Then
            Text50.Focus()
        End If
    End Sub
    Private Sub OptWORD_Click(ByVal Index As Integer)
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' Same rule as OptDci, written with an empty Then branch: under PRCADJ focus stays where it
    ''' is.
    ''' </summary>
    Private Sub OptDes_Click(ByVal Index As Integer)
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
            Text50.Focus()
        End If
    End Sub
    Private Sub OptBnd1_Click()
        Text50.Focus()
    End Sub
    Private Sub OptBnd2_Click()
        Text50.Focus()
    End Sub

    ''' <summary>
    ''' Under PRCADJ the click does nothing; otherwise MsgBox is modal, so Text50 gets focus only
    ''' after the warning is dismissed.
    ''' </summary>
    Private Sub OptKind1_Click() Handles OptKind1.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
            ' The warning says that with JALRINEX prices, invoice item numbers are filled as 1, 2, 3 in
            ' factory-code order, not taken from the P/I item number. The message is skipped for
            ' PRCADJ.
            MsgBox("挑選 JALRINEX 價時, INVOICE 的筆號會依照工廠代碼的順序自動填 1,2,3...等. 不是 P/I 的筆號或原始編號 !! 特此提醒 !!")
            Text50.Focus()
        End If
    End Sub
    Private Sub OptKind2_Click()
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
        End If
    End Sub
    Private Sub OptKind3_Click()
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
        End If
    End Sub
    Private Sub OptKind4_Click()
    End Sub
    Private Sub OptOmk1_Click()
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then
            If ExpTableStru.MPUMK <> "P" Then
            Else
            End If
        End If
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
        End If
        ' Whatever the PRTFORM and MPUMK values, focus ends on Text50.
        Text50.Focus()
    End Sub
    Private Sub OptOmk2_Click()
        Text50.Focus()
    End Sub
    Private Sub Optacnt1_Click()
        If ExpTableStru.MPUMK <> "P" Then
        Else
        End If
        Text50.Focus()
    End Sub
    Private Sub Optacnt2_Click()
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' When MAUT is "1", the user is told the feature needs the enterprise edition; focus goes to
    ''' Text50 in either case.
    ''' </summary>
    Private Sub OptStk1_Click()
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
        End If
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' Same check and message as OptStk1.
    ''' </summary>
    Private Sub OptStk2_Click()
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
        End If
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' CmdPrtMore sets PSETRTN to "R", so this Return goes back to PkInvPrtKind; clearing the flag
    ''' first means the next Return takes the closing path below.
    ''' </summary>
    Private Sub CmdReturn_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click
        If PSETRTN = "R" Then
            PSETRTN = ""
            PkInvPrtKind()
        Else
            ' For these forms Rs4 is closed before its connection Conn4 and RsOp4 is set to "N",
            ' all before CloseRsConn and CallPiRcReturnToPkstm run; other forms leave Rs4 as it
            ' is.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIPFT" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PRCPRT" _
            Or ExpTableStru.PRTFORM = "PRCADJ" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
            End If
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub
    ''' <summary>
    ''' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2; with both at 1 the
    ''' form sits at (1200, 1000) and is 7200 wide and 4400 high.
    ''' </summary>
    Private Sub CmdPrtMore_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrtMore.Click
        Dim I As Integer
        Call ControlHide()
        ' Setting PSETRTN to "R" routes a later CmdReturn click back to PkInvPrtKind.
        PSETRTN = "R"
        Me.Top = CInt(ScrRate * 1000)
        Me.Left = CInt(ScrRate2 * 1200)
        Me.Height = CInt(ScrRate * 4400)
        Me.Width = CInt(ScrRate2 * 7200)
        FramPage.Visible = True
        FramPage.Top = CInt(ScrRate * 200)
        FramPage.Left = CInt(ScrRate2 * 100)
        FramPage.Height = CInt(ScrRate * 600)
        FramPage.Width = CInt(ScrRate2 * 4600)
        FramPage.Text = "頁數選項"
        ' The three page buttons sit side by side at Left = ScrRate2 * (100 + I * 1400), so with
        ' ScrRate2 = 1 they start at 100, 1500 and 2900, each 1400 wide, and end at 4300 inside
        ' the 4600-wide frame.
        For I = 0 To 2
            FramPage.Controls("OptPage" & I).Visible = True
            FramPage.Controls("OptPage" & I).Visible = True
            FramPage.Controls("OptPage" & I).Top = CInt(ScrRate * 200)
            FramPage.Controls("OptPage" & I).Height = CInt(ScrRate * 275)
            FramPage.Controls("OptPage" & I).Width = CInt(ScrRate2 * 1400)
            FramPage.Controls("OptPage" & I).Left = CInt(ScrRate2 * 100 + ScrRate2 * I * 1400)
        Next
        OptPage0.Text = "全部印"
        OptPage1.Text = "從某頁印"
        OptPage2.Text = "只印某頁"

        Label57.Visible = True
        ' Rows stack downward, each Top being the previous row's Top plus its Height plus a gap;
        ' with ScrRate = 1, Label57 is at 1000 (200 + 600 + 200), Label58 at 1600, Label59 at
        ' 2100, Label510 at 2500 and CmdPrtSend at 3000, ending at 3500 inside the 4400-high form.
        Label57.Top = CInt(FramPage.Top + FramPage.Height + ScrRate * 200)
        Label57.Left = FramPage.Left
        Label57.Height = CInt(ScrRate * 400)
        Label57.Width = CInt(ScrRate2 * 4000)
        Label57.Text = "如選從某頁印或只印某頁時, 請於此輸入頁次 !"
        Text57.Visible = True
        Text57.Top = Label57.Top
        Text57.Left = CInt(Label57.Left + Label57.Width + ScrRate2 * 50)
        Text57.Height = Label57.Height
        Text57.Width = CInt(ScrRate2 * 400)
        ' A non-numeric or empty page number becomes 1, while a numeric entry left from an earlier
        ' visit is kept; Option Strict Off lets the integer 1 be assigned to Text directly.
        If Not IsNumeric(Text57.Text) Then
            Text57.Text = 1
        Else
            Text57.Text = Text57.Text
        End If

        Label58.Visible = True
        Label58.Top = CInt(Label57.Top + Label57.Height + ScrRate * 200)
        Label58.Left = Label57.Left
        Label58.Height = CInt(ScrRate * 400)
        Label58.Width = CInt(ScrRate2 * 4000)
        Label58.Text = "如果要印多次, 請於此輸入要印幾次 !"
        Text58.Visible = True
        Text58.Top = Label58.Top
        Text58.Left = CInt(Label58.Left + Label58.Width + ScrRate2 * 50)
        Text58.Height = Label58.Height
        Text58.Width = CInt(ScrRate2 * 400)
        ' The copy count gets the same default of 1 and likewise keeps an earlier numeric entry.
        If Not IsNumeric(Text58.Text) Then
            Text58.Text = 1
        Else
            Text58.Text = Text58.Text
        End If

        Label59.Visible = True
        Label59.Top = CInt(Label58.Top + Label58.Height + ScrRate * 100)
        Label59.Left = Label58.Left
        Label59.Height = CInt(ScrRate * 300)
        Label59.Width = CInt(ScrRate2 * 2400)
        Label59.Text = "簽字人內定如右, 可於此改:"
        Text59.Visible = True
        Text59.Top = Label59.Top
        Text59.Left = CInt(Label59.Left + Label59.Width + ScrRate2 * 50)
        Text59.Height = Label59.Height
        Text59.Width = CInt(ScrRate2 * 4700)
        ' Unlike the page and copy boxes, the signer line is reset to this default on every visit,
        ' and the second line is cleared.
        Text59.Text = "AUTHORIZED SIGNATURE"
        Label510.Visible = True
        Label510.Top = CInt(Label59.Top + Label59.Height + ScrRate * 100)
        Label510.Left = Label59.Left
        Label510.Height = CInt(ScrRate * 300)
        Label510.Width = CInt(ScrRate2 * 2400)
        Label510.Text = "第    二    行:"
        Text510.Visible = True
        Text510.Top = Label510.Top
        Text510.Left = CInt(Label510.Left + Label510.Width + ScrRate2 * 50)
        Text510.Height = Label510.Height
        Text510.Width = CInt(ScrRate2 * 4700)
        Text510.Text = ""

        CmdPrtSend.Visible = True
        CmdPrtSend.Top = CInt(Text510.Top + Text510.Height + ScrRate * 200)
        CmdPrtSend.Left = Label510.Left
        CmdPrtSend.Height = CInt(ScrRate * 500)
        CmdPrtSend.Width = CInt(ScrRate2 * 4800)
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
        CmdReturn.Visible = True
        CmdReturn.Top = CmdPrtSend.Top
        ' CmdReturn sits on the same row as CmdPrtSend, directly to its right, so with ScrRate2 =
        ' 1 it spans 4900 to 7000.
        CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdReturn.Height = CInt(ScrRate * 500)
        CmdReturn.Width = CInt(ScrRate2 * 2100)
        CmdReturn.Text = "回前一畫面"

    End Sub
    ''' <summary>
    ''' The panel is hidden first; in both branches OTEXPN is set to "1" before PkInRcdChk runs.
    ''' </summary>
    Private Sub CmdPrtSend_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrtSend.Click
        Call ControlHide()
        ' For "RT" the trimmed Text54 and Text55 values are stored in ExpTableStru.MACODR and
        ' MOTODR before PkInRcdChk is called.
        If CaseType = "RT" Then
            If CaseType = "RT" Then
                ExpTableStru.MACODR = Trim(Text54.Text)
                MOTODR = Trim(Text55.Text)
                If OptRmk0.Checked = True Then
                End If
            End If
            OTEXPN = "1"
            PkInRcdChk()
        Else
            OTEXPN = "1"
            PkInRcdChk()
        End If
    End Sub
End Class
