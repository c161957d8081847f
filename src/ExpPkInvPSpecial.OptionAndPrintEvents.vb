' Handles the option buttons and print-setup events on the export packing/invoice print form. T1
' tracks which input field is active: clicking one of Text50–Text55 or Text70–Text75 sets it, and
' the key handler uses it to choose the next field. The key handler's cycle depends on CaseType
' and ExpTableStru.PRTFORM. CmdPrtMore builds a panel for page range, copy count and signature,
' and sets PSETRTN to "R" so that CmdReturn goes back to PkInvPrtKind instead of closing the data
' connections. CmdPrtSend hides that panel, then either opens the six-line description entry built
' by NtuMoreDesAToF or sets OTEXPN and calls PkInRcdChk.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Position (0 to 5) of the active input field. The click handlers of both field groups write
    ''' it, and Text50_KeyDown reads it to move focus. Only a click or a handled key changes it, so
    ''' calling Focus() from code leaves it unchanged.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Set to "1" by CmdPrtSend just before PkInRcdChk is called.
    ''' </summary>
    Dim OTEXPN As Object
    ''' <summary>
    ''' Holds the trimmed text of Text55 when CaseType is "RT".
    ''' </summary>
    Dim MOTODR As String

    Friend WithEvents Label210 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Toggles TaxIndex between "Y" and empty. The button caption is rewritten each time so it
    ''' shows which state is in force: with "Y", invoice lines print in tax-code index order.
    ''' </summary>
    Private Sub CmdEsc_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEsc.Click
        If TaxIndex <> "Y" Then
            TaxIndex = "Y"
            Me.CmdEsc.Text = "印 INVOICE 時, 將依稅則索引順序排列 !!"
        Else
            TaxIndex = ""
            Me.CmdEsc.Text = "如是印依稅則索引順序排列者, 請點此一下 !!"
        End If
    End Sub
    ''' <summary>
    ''' The two remark options are unchecked by hand so that exactly one stays checked.
    ''' </summary>
    Private Sub OptRmk0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRmk0.Click
        OptRmk0.Checked = True
        OptRmk1.Checked = False
    End Sub

    Private Sub OptRmk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRmk1.Click
        OptRmk1.Checked = True
        OptRmk0.Checked = False
    End Sub
    ''' <summary>
    ''' Each field's click handler records that field's position in T1, so arrow and Enter keys
    ''' pressed afterwards start from the right place.
    ''' </summary>
    Private Sub Text50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text50.Click
        T1 = 0
    End Sub

    Private Sub Text51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text51.Click
        T1 = 1
    End Sub

    Private Sub Text52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text52.Click
        T1 = 2
    End Sub

    Private Sub Text53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text53.Click
        T1 = 3
    End Sub

    Private Sub Text54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text54.Click
        T1 = 4
    End Sub

    Private Sub Text55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text55.Click
        T1 = 5
    End Sub

    ''' <summary>
    ''' One handler serves all six Text5x fields. There are three regimes: RT packing forms step
    ''' through 0..5, other RT forms cycle through Text50, Text53, Text54 and Text55, and non-RT
    ''' packing forms step through 0..2. Any other combination ignores the key.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text55.KeyDown, Text54.KeyDown, Text53.KeyDown, Text52.KeyDown, Text51.KeyDown, Text50.KeyDown
        T1 = T1
        '起訖ITEM
        If CaseType = "RT" Then
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' Because & binds more loosely than +, "Text5" & T1 + 1 evaluates T1 + 1 first.
                ' With T1 = 2, Enter or Down focuses "Text53" and sets T1 to 3. Only one of the
                ' three key tests can match a single key press. When T1 is 5, no key moves focus.
                If T1 < 5 Then
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 5 Then
                            Me.Controls.Item("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If

                    End If

                    If e.KeyCode = Keys.Down Then
                        If T1 < 5 Then
                            Me.Controls.Item("Text5" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If

                    ' Up from Text50 (T1 = 0) wraps round to Text55 and sets T1 to 5. From there
                    ' Up does nothing, because the outer check needs T1 < 5.
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Me.Controls.Item("Text5" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text55.Focus()
                            T1 = 5
                        End If
                    End If
                End If
                ' Leaving here keeps RT packing forms out of the fixed cycle below.
                Exit Sub
            End If
            ' These blocks form one If/ElseIf chain, so only the block matching T1 at the start of
            ' the key press runs.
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
            ' RT cases stop here whether or not a branch matched, so the non-RT rule below never
            ' applies to them.
            Exit Sub
        End If

        ' The non-RT packing forms, which include HKSPK and SKPKSP here, cycle only among
        ' Text50–Text52. Up from Text50 wraps to Text52. Once T1 is 2, Enter and Down do nothing.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If T1 < 2 Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 2 Then
                        Me.Controls.Item("Text5" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text50.Focus()
                        T1 = 0
                    End If

                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 2 Then
                        Me.Controls.Item("Text5" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text50.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls.Item("Text5" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text52.Focus()
                        T1 = 2
                    End If

                End If

            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Both boundary options only send focus back to the first field. T1 keeps its previous value.
    ''' </summary>
    Private Sub OptBnd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptBnd1.Click
        Text50.Focus()
    End Sub

    Private Sub OptBnd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptBnd2.Click
        Text50.Focus()
    End Sub
    Private Sub OptKind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind1.Click
        ' PRCADJ gets neither the reminder nor the focus move. Packing forms skip only the
        ' reminder about JALRINEX item numbers.
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Then
            Else
                ' The message warns that choosing JALRINEX prices makes invoice item numbers run
                ' 1, 2, 3… in factory-code order, rather than using the P/I or original numbers.
                MsgBox("挑選 JALRINEX 價時, INVOICE 的筆號會依照工廠代碼的順序自動填 1,2,3...等. 不是 P/I 的筆號或原始編號 !! 特此提醒 !!")
            End If
            Text50.Focus()
        End If
    End Sub

    Private Sub OptKind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind2.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
        End If
    End Sub

    Private Sub OptKind3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind3.Click
        If ExpTableStru.PRTFORM = "PRCADJ" Then
        Else
        End If
    End Sub

    Private Sub OptKind4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Optkind4.Click
    End Sub

    Private Sub OptOmk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk1.Click
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then
            If ExpTableStru.MPUMK <> "P" Then

            Else

            End If
        End If

        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then

        End If
        Text50.Focus()
    End Sub
    Private Sub OptOmk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk2.Click
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' Whatever MPUMK holds, the only visible effect is the focus move.
    ''' </summary>
    Private Sub OptAcnt1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt1.Click
        If ExpTableStru.MPUMK <> "P" Then

        Else

        End If
        Text50.Focus()
    End Sub
    Private Sub OptAcnt2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt2.Click

        Text50.Focus()

    End Sub
    ''' <summary>
    ''' When MAUT is "1", a message says this function needs the enterprise edition. Focus returns
    ''' to Text50 in both cases.
    ''' </summary>
    Private Sub OptStk1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStk1.Click
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else

        End If
        Text50.Focus()
    End Sub
    Private Sub OptStk2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStk2.Click
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else

        End If
        Text50.Focus()
    End Sub

    ''' <summary>
    ''' PSETRTN = "R" means the page-option panel from CmdPrtMore is open. The flag is cleared and
    ''' PkInvPrtKind redraws the previous screen without closing any data. Any other state leaves
    ''' print setup completely.
    ''' </summary>
    Private Sub CmdReturn_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn.Click
        '退回前一画面
        If PSETRTN = "R" Then
            PSETRTN = ""
            PkInvPrtKind()
        Else
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then 'PI & ORDER INPUT
                ' PI, order and quote forms also use the Rs4/Conn4 pair. The recordset is closed
                ' before its connection, and RsOp4 = "N" records that both are shut before
                ' CloseRsConn and the return call run.
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
            End If
            '關檔
            CloseRsConn()
            CallPiRcReturnToPkstm()
        End If
    End Sub

    ''' <summary>
    ''' Hides every control, marks the return path, then sizes the form in scaled units: ScrRate
    ''' scales vertical values and ScrRate2 scales horizontal ones. Each control below is stacked
    ''' under the one before it using Top + Height + gap, so resizing one control moves everything
    ''' beneath it.
    ''' </summary>
    Private Sub CmdPrtMore_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtMore.Click
        Call ControlHide()

        PSETRTN = "R"
        Me.Top = CInt(ScrRate * 1000)
        Me.Left = CInt(ScrRate2 * 1200)
        Me.Height = CInt(ScrRate * 4400)
        Me.Width = CInt(ScrRate2 * 7200)

        Me.FramPage.Visible = True
        Me.FramPage.Top = CInt(ScrRate * 200)
        Me.FramPage.Left = CInt(ScrRate2 * 100)
        Me.FramPage.Height = CInt(ScrRate * 600)
        Me.FramPage.Width = CInt(ScrRate2 * 4600)
        Me.FramPage.Text = "頁數選項"
        Dim I As Integer

        ' The three page options sit side by side. Left = 100·ScrRate2 + I·1400·ScrRate2, so with
        ' ScrRate2 = 1 they start at 100, 1500 and 2900, each 1400 wide.
        For I = 0 To 2
            Me.FramPage.Controls.Item("OptPage" & I).Visible = True
            Me.FramPage.Controls.Item("OptPage" & I).Top = CInt(ScrRate * 200)
            Me.FramPage.Controls.Item("OptPage" & I).Height = CInt(ScrRate * 275)
            Me.FramPage.Controls.Item("OptPage" & I).Width = CInt(ScrRate2 * 1400)
            Me.FramPage.Controls.Item("OptPage" & I).Left = CInt(ScrRate2 * 100 + I * 1400 * ScrRate2)
        Next I
        OptPage0.Text = "全部印"
        OptPage1.Text = "從某頁印"
        OptPage2.Text = "只印某頁"

        Label57.Visible = True
        Label57.Top = CInt(FramPage.Top + FramPage.Height + 200 * ScrRate)
        Label57.Left = Me.FramPage.Left
        Label57.Height = CInt(ScrRate * 400)
        Label57.Width = CInt(ScrRate2 * 4000)
        Label57.Text = "如選從某頁印或只印某頁時, 請於此輸入頁次 !"

        Text57.Visible = True
        Text57.Top = Label57.Top
        Text57.Left = CInt(Label57.Left + Label57.Width + 50 * ScrRate2)
        Text57.Height = Label57.Height
        Text57.Width = CInt(ScrRate2 * 400)
        ' A numeric page number already typed is kept; anything else, including empty text,
        ' becomes 1.
        If IsNumeric(Text57.Text) Then
            Text57.Text = Text57.Text
        Else
            Text57.Text = 1
        End If

        Label58.Visible = True
        Label58.Top = CInt(Label57.Top + Label57.Height + 200 * ScrRate)
        Label58.Left = Label57.Left
        Label58.Height = CInt(ScrRate * 400)
        Label58.Width = CInt(ScrRate2 * 4000)
        Label58.Text = "如果要印多次, 請於此輸入要印幾次 !"

        Text58.Visible = True
        Text58.Top = Label58.Top
        Text58.Left = CInt(Label58.Left + Label58.Width + 50 * ScrRate)
        Text58.Height = Label58.Height
        Text58.Width = CInt(ScrRate2 * 400)
        ' The copy count follows the same rule: kept if numeric, otherwise set to 1.
        If IsNumeric(Text58.Text) Then
            Text58.Text = Text58.Text
        Else
            Text58.Text = 1
        End If

        Label59.Visible = True
        Label59.Top = CInt(Label58.Top + Label58.Height + 100 * ScrRate)
        Label59.Left = Label58.Left
        Label59.Height = CInt(ScrRate * 300)
        Label59.Width = CInt(ScrRate2 * 2400)
        Label59.Text = "簽字人內定如右, 可於此改:"

        Text59.Visible = True
        Text59.Top = Label59.Top
        Text59.Left = CInt(Label59.Left + Label59.Width + 50 * ScrRate2)
        Text59.Height = Label59.Height
        Text59.Width = CInt(ScrRate2 * 4700)
        ' The signature text is reset to its default every time the panel opens, and the second
        ' line is cleared.
        Text59.Text = "AUTHORIZED SIGNATURE"

        Label510.Visible = True
        Label510.Top = CInt(Label59.Top + Label59.Height + 100 * ScrRate)
        Label510.Left = Label59.Left
        Label510.Height = CInt(ScrRate * 300)
        Label510.Width = CInt(ScrRate2 * 2400)
        Label510.Text = "第    二    行:"

        Text510.Visible = True
        Text510.Top = Label510.Top
        Text510.Left = CInt(Label510.Left + Label510.Width + 50 * ScrRate2)
        Text510.Height = Label510.Height
        Text510.Width = CInt(ScrRate2 * 4700)
        Text510.Text = ""

        Me.CmdPrtSend.Visible = True
        Me.CmdPrtSend.Top = CInt(Me.Text510.Top + Text510.Height + 200 * ScrRate)
        Me.CmdPrtSend.Left = Label510.Left
        Me.CmdPrtSend.Height = CInt(ScrRate * 500)
        Me.CmdPrtSend.Width = CInt(ScrRate2 * 4800)
        Me.CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

        Me.CmdReturn.Visible = True
        Me.CmdReturn.Top = Me.CmdPrtSend.Top
        ' The return button sits directly to the right of the send button, on the same row.
        Me.CmdReturn.Left = Me.CmdPrtSend.Left + Me.CmdPrtSend.Width
        Me.CmdReturn.Height = CInt(ScrRate * 500)
        Me.CmdReturn.Width = CInt(ScrRate2 * 2100)
        Me.CmdReturn.Text = "回前一畫面"
    End Sub
    ''' <summary>
    ''' Hides the page-option panel before deciding which step runs next.
    ''' </summary>
    Private Sub CmdPrtSend_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtSend.Click
        Call ControlHide()

        ' The XXXPRCPRT and XXXPRCMAIL forms do nothing at this step.
        If ExpTableStru.PRTFORM = "XXXPRCPRT" Or ExpTableStru.PRTFORM = "XXXPRCMAIL" Then
            '請見PKPRICE
        Else
            If CaseType = "RT" Then

                If CaseType = "RT" Then
                    ' The start and end values typed in Text54 and Text55 are stored before the
                    ' record check runs.
                    ExpTableStru.MACODR = Trim(Text54.Text)
                    MOTODR = Trim(Text55.Text)
                    If OptRmk0.Checked Then

                    End If
                End If
                OTEXPN = "1"

                PkInRcdChk() '確定PHA01TM/PHB01TM/PC31_FILE/PC32_FILE三檔至少要有一筆資料

                ' The RT path stops here, so the NTU description step below never applies to RT
                ' cases.
                Exit Sub

            Else
                ' For non-RT cases, an NTU parameter sends the user to the six-line description
                ' entry instead of going straight to the record check.
                If Para3 = "NTU" Then
                    NtuMoreDesAToF()
                Else
                    OTEXPN = "1"

                    PkInRcdChk() '確定PHA01TM/PHB01TM/PC31_FILE/PC32_FILE三檔至少要有一筆資料
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the form to the top-left corner and enlarges it, shows a header line asking for the
    ''' main product name, then lays out six numbered rows. Each row is a Label2x caption with a
    ''' Text7x field to its right, and focus finishes on the first field.
    ''' </summary>
    Public Sub NtuMoreDesAToF()

        Call ControlHide()

        Me.Top = CInt(ScrRate * 0)
        Me.Left = CInt(ScrRate2 * 0)
        Me.Height = CInt(ScrRate * 7200)
        Me.Width = CInt(ScrRate2 * 9600)

        Label210.Visible = True
        Label210.Top = CInt(ScrRate * 200)
        Label210.Left = CInt(ScrRate2 * 200)
        Label210.Height = CInt(ScrRate * 300)
        Label210.Width = CInt(ScrRate2 * 9200)
        Label210.Text = "出大陸專用, 請先將大品名輸入到下面的空格中 !! 輸好後 按 PageDown !!"

        Dim P As Integer
        For P = 0 To 5 '至多有 6 行 MORE DESCRIPTION
            Me.Controls.Item("Label2" & P).Visible = True
            ' Rows start two row-heights down: row P has Top = (P + 2)·300·ScrRate. With ScrRate =
            ' 1, row 0 is at 600, just below the header, which spans 200 to 500.
            Me.Controls.Item("Label2" & P).Top = CInt((P + 2) * ScrRate * 300)
            Me.Controls.Item("Label2" & P).Left = CInt(ScrRate2 * 0)
            Me.Controls.Item("Label2" & P).Height = CInt(ScrRate * 300)
            Me.Controls.Item("Label2" & P).Width = CInt(ScrRate2 * 1000)

            Me.Controls.Item("Text7" & P).Visible = True
            Me.Controls.Item("Text7" & P).Top = Label2(P).Top
            Me.Controls.Item("Text7" & P).Left = CInt(ScrRate * 1050)
            Me.Controls.Item("Text7" & P).Height = CInt(ScrRate * 300)
            Me.Controls.Item("Text7" & P).Width = CInt(ScrRate2 * 8500)
        Next P
        Label20.Text = "第 1 行"
        Label21.Text = "第 2 行"
        Label22.Text = "第 3 行"
        Label23.Text = "第 4 行"
        Label24.Text = "第 5 行"
        Label25.Text = "第 6 行"
        ' Each description line accepts at most 80 characters.
        Text70.MaxLength = 80
        Text71.MaxLength = 80
        Text72.MaxLength = 80
        Text73.MaxLength = 80
        Text74.MaxLength = 80
        Text75.MaxLength = 80
        ' Focus moves to the first line without resetting T1, which changes only when a field is
        ' clicked.
        Me.Text70.Focus()
    End Sub
    ''' <summary>
    ''' These handlers write the same T1 positions 0–5 as the Text5x fields, because both groups
    ''' share one variable.
    ''' </summary>
    Private Sub Text70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text70.Click
        T1 = 0
    End Sub

    Private Sub Text71_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text71.Click
        T1 = 1
    End Sub

    Private Sub Text72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text72.Click
        T1 = 2
    End Sub

    Private Sub Text73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text73.Click
        T1 = 3
    End Sub

    Private Sub Text74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text74.Click
        T1 = 4
    End Sub

    Private Sub Text75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

End Class
