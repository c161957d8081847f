' Drives the option buttons, text boxes and command buttons of a packing-list and invoice print
' form, moving focus and setting shared state before printing starts. Clicks on Text50–Text55 and
' Text70–Text75 store the box's position in T1, and the shared KeyDown handler reads T1 to pick
' the next box on Enter, Down or Up, then updates T1 to match. CmdPrtMore builds a panel for page
' range, copy count and signature, and sets PSETRTN to "R". CmdReturn reads that flag to either
' rebuild the previous screen or close recordsets and leave. CmdPrtSend routes to the Australian
' printers, the RT path, the NTU description screen or PkInRcdChk, depending on PRTFORM, CaseType
' and Para3.
Imports System.Data.OleDb
Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Toggles TaxIndex between "Y" and an empty string and relabels the button to show the current
    ''' state. While it is "Y", the caption says the invoice will print in tariff index order;
    ''' otherwise it invites a click to switch that ordering on.
    ''' </summary>
    Private Sub CmdEsc_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdEsc.Click
        If TaxIndex <> "Y" Then
            TaxIndex = "Y"
            CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
        Else
            TaxIndex = ""
            CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
        End If
    End Sub
    ''' <summary>
    ''' OptRmk0 and OptRmk1 clear each other, so after a click exactly one of the pair is checked.
    ''' CmdPrtSend reads OptRmk0.Checked on the RT path.
    ''' </summary>
    Private Sub OptRmk0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRmk0.Click
        OptRmk0.Checked = True
        OptRmk1.Checked = False
    End Sub
    Private Sub OptRmk1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRmk1.Click
        OptRmk1.Checked = True
        OptRmk0.Checked = False
    End Sub
    ''' <summary>
    ''' Each click stores the box's position (0–5) in T1, so the key handler starts from the box the
    ''' user clicked rather than from the last box it moved focus to.
    ''' </summary>
    Private Sub Text50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text50.Click
        T1 = 0
    End Sub
    Private Sub Text51_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text51.Click
        T1 = 1
    End Sub
    Private Sub Text52_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text52.Click
        T1 = 2
    End Sub
    Private Sub Text53_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text53.Click
        T1 = 3
    End Sub
    Private Sub Text54_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text54.Click
        T1 = 4
    End Sub
    Private Sub Text55_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text55.Click
        T1 = 5
    End Sub
    ''' <summary>
    ''' One handler serves all six boxes and uses T1, not sender, to know the current box. That
    ''' means T1 has to stay in step with focus, and both the click handlers and every branch here
    ''' keep it updated.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text50.KeyDown, Text51.KeyDown, Text52.KeyDown, Text53.KeyDown, Text54.KeyDown, Text55.KeyDown
        T1 = T1
        If CaseType = "RT" Then
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' For RT with these packing forms, all six boxes form a ring. Enter and Down step
                ' forward and wrap from 5 to 0; Up steps back and wraps from 0 to 5. The target
                ' box is found by name, so T1 = 2 builds "Text53".
                If T1 <= 5 Then
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 5 Then
                            ' The name is built from the old index before T1 changes. For example,
                            ' T1 = 3 focuses "Text54" and then sets T1 to 4.
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        If T1 < 5 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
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
                ' For RT with any other form, only Text53–Text55 take part, with Text50 as the
                ' wrap point. Enter and Down go 3→4→5→0, and from 0, 1 or 2 they jump to 3. Up
                ' goes 5→4, 4→3 and 3→0, and from 0, 1 or 2 it goes to 4.
                If T1 = 0 Or T1 = 1 Or T1 = 2 Then
                    If e.KeyCode = Keys.Enter Then
                        Text53.Focus()
                        T1 = 3
                    End If
                    If e.KeyCode = Keys.Down Then
                        Text53.Focus()
                        T1 = 3
                    End If
                    If e.KeyCode = Keys.Up Then
                        Text54.Focus()
                        T1 = 4
                    End If
                ElseIf T1 = 3 Then
                    If e.KeyCode = Keys.Enter Then
                        Text54.Focus()
                        T1 = 4
                    End If
                    If e.KeyCode = Keys.Down Then
                        Text54.Focus()
                        T1 = 4
                    End If
                    If e.KeyCode = Keys.Up Then
                        Text50.Focus()
                        T1 = 0
                    End If
                ElseIf T1 = 4 Then
                    If e.KeyCode = Keys.Enter Then
                        Text55.Focus()
                        T1 = 5
                    End If
                    If e.KeyCode = Keys.Down Then
                        Text55.Focus()
                        T1 = 5
                    End If
                    If e.KeyCode = Keys.Up Then
                        Text53.Focus()
                        T1 = 3
                    End If
                ElseIf T1 = 5 Then
                    If e.KeyCode = Keys.Enter Then
                        Text50.Focus()
                        T1 = 0
                    End If
                    If e.KeyCode = Keys.Down Then
                        Text50.Focus()
                        T1 = 0
                    End If
                    If e.KeyCode = Keys.Up Then
                        Text54.Focus()
                        T1 = 4
                    End If
                End If
            End If
        Else
            ' For non-RT cases with these forms, only Text50–Text52 cycle: forward 0→1→2→0,
            ' backward 2→1→0→2. Any other PRTFORM leaves the keys with no effect here.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' A T1 of 3 to 5, left by a click on Text53–Text55, is outside this range, so
                ' focus does not move.
                If T1 <= 2 Then
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 2 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        If T1 < 2 Then
                            Me.Controls("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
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
    ''' Choosing a bound option puts the caret back in Text50 so keyboard entry resumes at the first
    ''' box.
    ''' </summary>
    Private Sub OptBnd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptBnd1.Click
        Text50.Focus()
    End Sub
    Private Sub OptBnd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptBnd2.Click
        Text50.Focus()
    End Sub
    Private Sub OptKind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptKind1.Click
        ' PRCADJ does nothing here. Other non-packing forms warn that with the JALRINEX price, invoice
        ' item numbers are filled 1, 2, 3 in factory code order, not the P/I or original numbers.
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Then
            Else
                MsgBox("挑選 JALRINEX 價時, INVOICE 的筆號會依照工廠代碼的順序自動填 1,2,3...等. 不是 P/I 的筆號或原始編號 !! 特此提醒 !!")
            End If
            ' Focus returns to Text50 for every form except PRCADJ, which leaves focus on the
            ' option button.
            Text50.Focus()
        End If
    End Sub
    Private Sub OptKind2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptKind2.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
        End If
    End Sub
    Private Sub OptKind3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptKind3.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
        End If
    End Sub
    Private Sub OptKind4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Optkind4.Click
    End Sub
    Private Sub OptOmk1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptOmk1.Click
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then
            If ExpTableStru.MPUMK = "P" Then
            Else
            End If
        End If
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
        End If
        Text50.Focus()
    End Sub
    Private Sub OptOmk2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptOmk2.Click
        Text50.Focus()
    End Sub
    Private Sub OptAcnt1_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAcnt1.Click
        If ExpTableStru.MPUMK = "P" Then
        Else
        End If
        Text50.Focus()
    End Sub
    Private Sub OptAcnt2_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAcnt2.Click
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' When MAUT is "1", the stock options only show a notice that the feature needs the enterprise
    ''' edition. Focus still moves to Text50 afterwards.
    ''' </summary>
    Private Sub OptStk1_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptStk1.Click
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
        End If
        Text50.Focus()
    End Sub
    Private Sub OptStk2_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptStk2.Click
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
        End If
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' PSETRTN "R" means the page-options panel from CmdPrtMore is on screen. Clearing the flag and
    ''' calling PkInvPrtKind goes back to the previous layout instead of leaving the form.
    ''' </summary>
    Private Sub CmdReturn_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdReturn.Click
        If PSETRTN = "R" Then
            PSETRTN = ""
            PkInvPrtKind()
        Else
            ' For the listed invoice, P/I, quotation and related forms, Rs4 and Conn4 are closed
            ' and RsOp4 is set to "N". This happens in addition to CloseRsConn, before control
            ' passes to CallPiRcReturnToPkstm.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                Rs4.Close() : Conn4.Close() : RsOp4 = "N"
            End If
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub
    ''' <summary>
    ''' ControlHide clears the current layout before the smaller page-options panel is built.
    ''' PSETRTN = "R" lets CmdReturn tell this panel apart from the main screen.
    ''' </summary>
    Private Sub CmdPrtMore_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPrtMore.Click
        ControlHide()
        PSETRTN = "R"

        ' Vertical measures are scaled by ScrRate and horizontal ones by ScrRate2. For instance,
        ' if ScrRate2 were 0.1, the form would be 7200 × 0.1 = 720 wide.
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
        ' OptPage0–OptPage2 sit in one row inside FramPage, each 1400 scaled units right of the
        ' previous one. For F = 2, Left = ScrRate2 × 100 + 2 × 1400 × ScrRate2 = ScrRate2 × 2900.
        For F As Integer = 0 To 2
            FramPage.Controls("OptPage" & F).Visible = True
            FramPage.Controls("OptPage" & F).Top = ScrRate * 200
            FramPage.Controls("OptPage" & F).Height = ScrRate * 275
            FramPage.Controls("OptPage" & F).Width = ScrRate2 * 1400
            FramPage.Controls("OptPage" & F).Left = ScrRate2 * 100 + F * 1400 * ScrRate2
        Next
        OptPage0.Text = "全部印"
        OptPage1.Text = "從某頁印"
        OptPage2.Text = "只印某頁"
        Label57.Visible = True
        ' Each label sits below the previous control plus a gap, and its text box goes to its
        ' right at the same Top. The panel therefore stacks as label/box rows.
        Label57.Top = FramPage.Top + FramPage.Height + (200 * ScrRate)
        Label57.Left = FramPage.Left
        Label57.Height = ScrRate * 400
        Label57.Width = ScrRate2 * 4000
        Label57.Text = "如選從某頁印或只印某頁時, 請於此輸入頁次 !"
        Text57.Visible = True
        Text57.Top = Label57.Top
        Text57.Left = Label57.Left + Label57.Width + (50 * ScrRate2)
        Text57.Height = Label57.Height
        Text57.Width = ScrRate2 * 400
        ' A non-numeric page number is replaced with 1, while a numeric one is kept. That way a
        ' page number typed on an earlier visit to this panel survives.
        If IsNumeric(Text57.Text) = False Then Text57.Text = 1 Else Text57.Text = Text57.Text
        Label58.Visible = True
        Label58.Top = Label57.Top + Label57.Height + (200 * ScrRate)
        Label58.Left = Label57.Left
        Label58.Height = ScrRate * 400
        Label58.Width = ScrRate2 * 4000
        Label58.Text = "如果要印多次, 請於此輸入要印幾次 !"
        Text58.Visible = True
        Text58.Top = Label58.Top
        Text58.Left = Label58.Left + Label58.Width + (50 * ScrRate)
        Text58.Height = Label58.Height
        Text58.Width = ScrRate2 * 400
        ' The copy count follows the same rule: it defaults to 1 unless a number is already there.
        If IsNumeric(Text58.Text) = False Then Text58.Text = 1 Else Text58.Text = Text58.Text
        Label59.Visible = True
        Label59.Top = Label58.Top + Label58.Height + (100 * ScrRate)
        Label59.Left = Label58.Left
        Label59.Height = ScrRate * 300
        Label59.Width = ScrRate2 * 2400
        Label59.Text = "簽字人內定如右, 可於此改:"
        Text59.Visible = True
        Text59.Top = Label59.Top : Text59.Left = Label59.Left + Label59.Width + (50 * ScrRate2)
        Text59.Height = Label59.Height : Text59.Width = ScrRate2 * 4700
        ' Unlike page and copy count, the signature line is reset to AUTHORIZED SIGNATURE and the
        ' second line cleared every time the panel opens.
        Text59.Text = "AUTHORIZED SIGNATURE"
        Label510.Visible = True
        Label510.Top = Label59.Top + Label59.Height + (100 * ScrRate)
        Label510.Left = Label59.Left
        Label510.Height = ScrRate * 300
        Label510.Width = ScrRate2 * 2400
        Label510.Text = "第    二    行:"
        Text510.Visible = True
        Text510.Top = Label510.Top : Text510.Left = Label510.Left + Label510.Width + (50 * ScrRate2)
        Text510.Height = Label510.Height : Text510.Width = ScrRate2 * 4700
        Text510.Text = ""
        CmdPrtSend.Visible = True
        CmdPrtSend.Top = Text510.Top + Text510.Height + (200 * ScrRate)
        CmdPrtSend.Left = Label510.Left
        CmdPrtSend.Height = ScrRate * 500
        CmdPrtSend.Width = ScrRate2 * 4800
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
        ' CmdReturn serves as the back button beside CmdPrtSend. Because PSETRTN is now "R",
        ' clicking it runs PkInvPrtKind.
        CmdReturn.Visible = True
        CmdReturn.Top = CmdPrtSend.Top
        CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdReturn.Height = ScrRate * 500
        CmdReturn.Width = ScrRate2 * 2100
        CmdReturn.Text = "回前一畫面"
    End Sub
    Private Sub CmdPrtSend_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPrtSend.Click
        ControlHide()
        ' The Australian packing and invoice forms skip all other routing. A non-blank Text520
        ' replaces ContainerNumber; a blank one leaves the earlier value in place.
        If ExpTableStru.PRTFORM = "AUSTRALIAPK" Or ExpTableStru.PRTFORM = "AUSTRALIAINV" Then
            If ExpTableStru.PRTFORM = "AUSTRALIAPK" Then
                If Trim(Text520.Text) <> "" Then
                    ContainerNumber = Trim(Text520.Text)
                End If
                AustraliaPkP()
            End If
            If ExpTableStru.PRTFORM = "AUSTRALIAINV" Then
                If Trim(Text520.Text) <> "" Then
                    ContainerNumber = Trim(Text520.Text)
                End If
                AustraliaiInvP()
            End If
            Exit Sub
        End If
        ' For RT, the trimmed Text54 and Text55 go into ExpTableStru.MACODR and MOTODR, and OTEXPN
        ' is set to "1" before PkInRcdChk. The NTU check below is never reached for RT.
        If CaseType = "RT" Then
            If CaseType = "RT" Then
                ExpTableStru.MACODR = Trim(Text54.Text)
                MOTODR = Trim(Text55.Text)
                If OptRmk0.Checked = True Then
                End If
            End If
            OTEXPN = "1"
            PkInRcdChk()
            Exit Sub
        End If

        ' For Para3 "NTU", the six-line description entry screen appears instead of proceeding.
        ' Every other value goes straight to PkInRcdChk with OTEXPN "1".
        If Para3 = "NTU" Then
            NtuMoreDesAToF()
        Else
            OTEXPN = "1"
            PkInRcdChk()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the form as a full-size screen with six numbered label/text rows for entering
    ''' product description lines for mainland China shipments. The heading tells the user to press
    ''' PageDown when finished. Each row is capped at 80 characters, and focus starts in the first
    ''' row.
    ''' </summary>
    Sub NtuMoreDesAToF()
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
        ' Controls are found by name, so I = 3 addresses Label23 and Text73. Rows start two
        ' row-heights down: Top = (I + 2) × ScrRate × 300, giving 600 × ScrRate for the first row
        ' and 2100 × ScrRate for the sixth.
        For I As Integer = 0 To 5
            Me.Controls("Label2" & I).Visible = True
            Me.Controls("Label2" & I).Top = (I + 2) * ScrRate * 300
            Me.Controls("Label2" & I).Left = ScrRate2 * 0
            Me.Controls("Label2" & I).Height = ScrRate * 300
            Me.Controls("Label2" & I).Width = ScrRate2 * 1000
            Me.Controls("Text7" & I).Visible = True
            Me.Controls("Text7" & I).Top = Label2(I).Top
            Me.Controls("Text7" & I).Left = ScrRate * 1050
            Me.Controls("Text7" & I).Height = ScrRate * 300
            Me.Controls("Text7" & I).Width = ScrRate2 * 8500
        Next
        Label20.Text = "第 1 行"
        Label21.Text = "第 2 行"
        Label22.Text = "第 3 行"
        Label23.Text = "第 4 行"
        Label24.Text = "第 5 行"
        Label25.Text = "第 6 行"

        Text70.MaxLength = 80
        Text71.MaxLength = 80
        Text72.MaxLength = 80
        Text73.MaxLength = 80
        Text74.MaxLength = 80
        Text75.MaxLength = 80
        Text70.Focus()
    End Sub
    ''' <summary>
    ''' As with Text50–Text55, each click records the box's position 0–5 in T1. The same T1 variable
    ''' is shared by both sets of boxes.
    ''' </summary>
    Private Sub Text70_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text70.Click
        T1 = 0
    End Sub
    Private Sub Text71_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text71.Click
        T1 = 1
    End Sub
    Private Sub Text72_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text72.Click
        T1 = 2
    End Sub
    Private Sub Text73_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text73.Click
        T1 = 3
    End Sub
    Private Sub Text74_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text74.Click
        T1 = 4
    End Sub
    Private Sub Text75_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

End Class
