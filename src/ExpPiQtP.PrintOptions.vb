' Handles a form's print-option controls for PI and QT reports: arrow, Enter and PageDown handling
' across the Text50 to Text53 boxes, click handlers that set or pair option buttons, and the
' Return, Print-More and Send commands. The shared string PRTFORM selects the report family.
' OptPrtKindDist rewrites PRTFORM to match the checked OptPrtKind button, and CmdPrtSend later
' routes on PRTFORM to one of PiRcdChk, PftChk, EnqChk or SppPiRcdChk. CmdPrtMore sets PSETRTN to
' "R". Because of that, a later CmdReturn goes back to PrtDocKind instead of closing the form.
Imports VB = Microsoft.VisualBasic

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "1" by CmdPrtSend just before PiRcdChk runs, for the standard, big, picture and
    ''' catalog forms.
    ''' </summary>
    Private OTEXPN As Object
    ''' <summary>
    ''' Under-value percentage read in OptKind2_Click. It stays 0 when the input is blank or not
    ''' numeric, and the prompt says 0 means the per-item prices are used without any calculation.
    ''' </summary>
    Private PCNT As Object
    ''' <summary>
    ''' T1 holds the index of the focused box, kept between 1 and 3 by these branches. For example,
    ''' with T1 = 2, Up moves focus to Text51 and sets T1 to 1. With T1 = 1, Up stays on Text51.
    ''' With T1 = 0, Down moves to Text51 and sets T1 to 1.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text50.KeyDown, Text51.KeyDown, Text52.KeyDown, Text53.KeyDown

        T1 = T1
        ' Enter advances only from box 1 or 2. On box 3, or with T1 outside 1 to 2, it does
        ' nothing.
        If e.KeyCode = 13 Then
            If T1 > 0 And T1 < 3 Then
                Me.Controls("Text5" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else

            End If
        End If
        If e.KeyCode = 38 Then
            If T1 > 1 Then
                Me.Controls("Text5" & CStr(T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text51.Focus()
                T1 = 1
            End If
        End If
        If e.KeyCode = 40 Then
            If T1 < 3 Then
                Me.Controls("Text5" & CStr(T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text53.Focus()
                T1 = 3
            End If
        End If
        ' PageDown hides the controls and sets PQChg to "N", leaving T1 unchanged.
        If e.KeyCode = 34 Then
            ControlHide()
            PQChg = "N"
        End If
    End Sub
    ''' <summary>
    ''' Each of these click handlers only sets its own button's Checked to True. It never clears a
    ''' sibling button.
    ''' </summary>
    Private Sub OptNbr0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr0.Click
        OptNbr0.Checked = True
    End Sub
    Private Sub OptNbr1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr1.Click
        OptNbr1.Checked = True
    End Sub
    Private Sub OptNbr2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr2.Click
        OptNbr2.Checked = True
    End Sub
    Private Sub OptNbr3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr3.Click
        OptNbr3.Checked = True
    End Sub
    Private Sub OptNbr4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr4.Click
        OptNbr4.Checked = True
    End Sub
    Private Sub OptNbr5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr5.Click
        OptNbr5.Checked = True
    End Sub
    Private Sub OptNbr6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr6.Click
        OptNbr6.Checked = True
    End Sub
    Private Sub OptNbr7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr7.Click
        OptNbr7.Checked = True
    End Sub
    Private Sub OptNbr8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr8.Click
        OptNbr8.Checked = True
    End Sub
    Private Sub OptNbr9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr9.Click
        OptNbr9.Checked = True
    End Sub
    Private Sub OptNbr10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr10.Click
        OptNbr10.Checked = True
    End Sub
    Private Sub OptNbr11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptNbr11.Click
        OptNbr11.Checked = True
    End Sub
    Private Sub Optdci0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDci0.Click
        OptDci0.Checked = True
    End Sub
    Private Sub Optdci1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDci1.Click
        OptDci1.Checked = True
    End Sub
    Private Sub Optdci2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDci2.Click
        OptDci2.Checked = True
    End Sub
    Private Sub Optdci3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDci3.Click
        OptDci3.Checked = True
    End Sub
    Private Sub Optdci4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptDci4.Click
        OptDci4.Checked = True
    End Sub

    Private Sub Optprtkind0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptPrtKind0.Click
        OptPrtKind0.Checked = True
    End Sub
    Private Sub Optprtkind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptPrtKind1.Click
        OptPrtKind1.Checked = True
    End Sub
    Private Sub Optprtkind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptPrtKind2.Click
        OptPrtKind2.Checked = True
    End Sub

    ''' <summary>
    ''' Maps PRTFORM onto the plain, enquiry or profit variant of its PI or QT family, according to
    ''' the checked OptPrtKind button. The checks are separate Ifs in the order 0, 1, 2, so each
    ''' checked button is applied in turn. Forms not named in a branch keep their value.
    ''' </summary>
    Public Sub OptPrtKindDist()

        ' The SPP forms are never remapped.
        If PRTFORM = "PISPPEXCEL" Or PRTFORM = "QTSPPEXCEL" Then
            Exit Sub
        End If

        ' Kind 0 collapses any PI variant to PIEXCEL and any QT variant to QTEXCEL. The other
        ' forms listed here keep their value.
        If OptPrtKind0.Checked = True Then
            If PRTFORM = "PIEXCEL" Or PRTFORM = "PIENQEXCEL" Or PRTFORM = "PIPFTEXCEL" Then
                PRTFORM = "PIEXCEL"
            End If
            If PRTFORM = "CNPIEXCEL" Then
                PRTFORM = "CNPIEXCEL"
            End If
            If PRTFORM = "PICPIEXCEL" Then
                PRTFORM = "PICPIEXCEL"
            End If

            If PRTFORM = "QTEXCEL" Or PRTFORM = "QTENQEXCEL" Or PRTFORM = "QTPFTEXCEL" Then
                PRTFORM = "QTEXCEL"
            End If

            If PRTFORM = "PIMEAGW" Then
                PRTFORM = "PIMEAGW"
            End If
            If PRTFORM = "PIPICTURE" Then
                PRTFORM = "PIPICTURE"
            End If
            If PRTFORM = "QTPICTURE" Then
                PRTFORM = "QTPICTURE"
            End If
        End If

        ' The mapping runs before the cost check, so the check sees the new value. For example,
        ' PIEXCEL becomes PIENQEXCEL and then prompts if CSTPON is "Y".
        If OptPrtKind1.Checked = True Then
            If PRTFORM = "PIEXCEL" Or PRTFORM = "PIENQEXCEL" Or PRTFORM = "PIPFTEXCEL" Then
                PRTFORM = "PIENQEXCEL"
            End If
            If PRTFORM = "QTEXCEL" Or PRTFORM = "QTENQEXCEL" Or PRTFORM = "QTPFTEXCEL" Then
                PRTFORM = "QTENQEXCEL"
            End If
            If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
                ' The prompt appears only while CSTPON is "Y". Any answer replaces that value, so
                ' later calls do not ask again.
                If CSTPON = "Y" Then
                    Dim AAAA As String
                    ' Whatever CaseType holds, the same prompt and answer mapping apply.
                    If QuareTecMdl01.CaseType = "ST" Then
                        If CSTPON = "Y" Then
                            ' The style flags add up to the Yes/No/Cancel buttons, right-aligned.
                            ' The message asks whether to print with cost shown (Yes), not print
                            ' (No), or print without cost (Cancel).
                            AAAA = MsgBox("有PI/QT成本者: (Y) 要印表, 顯示成本 , (N) 不要印表, (取消) 要印表, 但不顯示成本 !", MsgBoxStyle.OkCancel + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.AbortRetryIgnore, Nothing)
                            ' The result is stored as its numeric text. Yes (6) gives "P", Cancel
                            ' (2) gives "B", and anything else, such as No (7), gives "N".
                            If AAAA = 6 Then
                                CSTPON = "P"
                            Else
                                If AAAA = 2 Then
                                    CSTPON = "B"
                                Else
                                    CSTPON = "N"
                                End If
                            End If
                        End If
                    Else
                        AAAA = MsgBox("有PI/QT成本者: (Y) 要印表, 顯示成本 , (N) 不要印表, (取消) 要印表, 但不顯示成本 !", MsgBoxStyle.OkCancel + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.AbortRetryIgnore, Nothing)
                        If AAAA = 6 Then
                            CSTPON = "P"
                        Else
                            If AAAA = 2 Then
                                CSTPON = "B"
                            Else
                                CSTPON = "N"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Kind 2 maps each PI or QT variant to its profit form. CNPIEXCEL stays as it is.
        If OptPrtKind2.Checked = True Then
            If PRTFORM = "PIEXCEL" Or PRTFORM = "PIENQEXCEL" Or PRTFORM = "PIPFTEXCEL" Then
                PRTFORM = "PIPFTEXCEL"
            End If

            If PRTFORM = "CNPIEXCEL" Then
                PRTFORM = "CNPIEXCEL"
            End If
            If PRTFORM = "QTEXCEL" Or PRTFORM = "QTENQEXCEL" Or PRTFORM = "QTPFTEXCEL" Then
                PRTFORM = "QTPFTEXCEL"
            End If
        End If
    End Sub

    ''' <summary>
    ''' These pairs keep the two options exclusive by setting both buttons explicitly.
    ''' </summary>
    Private Sub OptBnd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptBnd1.Click
        OptBnd1.Checked = True
        OptBnd2.Checked = False
    End Sub
    Private Sub OptBnd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptBnd2.Click
        OptBnd2.Checked = True
        OptBnd1.Checked = False
    End Sub
    Private Sub OptKind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind1.Click
        OptKind1.Checked = True
        OptKind2.Checked = False
    End Sub
    ''' <summary>
    ''' For CNPIEXCEL, option 2 is refused and option 1 is forced on.
    ''' </summary>
    Private Sub OptKind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind2.Click
        If PRTFORM = "CNPIEXCEL" Then
            OptKind2.Checked = False
            OptKind1.Checked = True
            Exit Sub
        End If
        ' For PIEXCEL and PIFBND, selecting option 2 asks for the under-value percentage. The
        ' prompt box is placed at 2500 screen-scaled units on each axis.
        If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Then
            Dim AAAA As Object
            OptKind2.Checked = True
            OptKind1.Checked = False

            AAAA = "請於下列方塊中輸入 UNDER VALUE 的 % ! 如 80, 12.5...ETC.  0 代表依照自己一項一項輸入的價錢 !! 不會做任何運算 !!!!"
            Dim BBBB As Object = "列印 UNDER VALUE PROFORMA INVOICE 資料表", CCCC As Object = ""
            Dim DDDD As Object = InputBox(AAAA, BBBB, CCCC, QuareTecMdl01.ScrRate2 * 2500, QuareTecMdl01.ScrRate * 2500)
            ' A blank entry gives 0 silently. Text that is not numeric shows a warning and also
            ' gives 0. For example, "12.5" gives PCNT = 12.5.
            If Trim(DDDD) = "" Then
                PCNT = 0
            Else
                If Not IsNumeric(DDDD) Then
                    MsgBox("輸入的資料必須是數字 ! 如 80, 66.66 ! 現在系統只能當做 0 !  不會做任何運算 !!!!")
                    PCNT = 0
                    Exit Sub
                Else
                    PCNT = CDbl(DDDD)
                End If
            End If
            ' Returning here keeps the enquiry branch below from running for these forms.
            Exit Sub
        End If
        ' Enquiry forms accept option 2 without a prompt. For any other PRTFORM, this handler
        ' changes nothing.
        If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then
            OptKind2.Checked = True
            OptKind1.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Option 1 is allowed only when MPUMK is "P". Otherwise the click is turned back to option 2.
    ''' </summary>
    Private Sub OptOmk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk1.Click
        If MPUMK <> "P" Then
            OptOmk1.Checked = False
            OptOmk2.Checked = True
            Exit Sub
        Else
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If
    End Sub
    Private Sub OptOmk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk2.Click
        OptOmk2.Checked = True
        OptOmk1.Checked = False
    End Sub
    ''' <summary>
    ''' Same MPUMK rule as OptOmk1: option 1 is allowed only when MPUMK is "P".
    ''' </summary>
    Private Sub Optacnt1_Click(ByVal sneder As System.Object, ByVal e As System.EventArgs) Handles OptAcnt1.Click
        If MPUMK <> "P" Then
            OptAcnt2.Checked = True
            OptAcnt1.Checked = False
            Exit Sub
        Else
            OptAcnt1.Checked = True
            OptAcnt2.Checked = False
        End If
    End Sub
    Private Sub Optacnt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt2.Click
        OptAcnt2.Checked = True
        OptAcnt1.Checked = False
    End Sub
    Private Sub OptStk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStk1.Click
        ' When MAUT is "1", a message says the feature needs the deluxe edition, and both stock
        ' options are left as they were.
        If MAUT = "1" Then
            MsgBox("此功能要豪華版才有 !")
            Exit Sub
        End If
        OptStk1.Checked = True
        OptStk2.Checked = False
    End Sub
    Private Sub OptStk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStk2.Click

        If MAUT = "1" Then
            MsgBox("此功能要豪華版才有 !")
            Exit Sub
        End If
        OptStk2.Checked = True
        OptStk1.Checked = False
    End Sub
#Region "CMD CONTROL ====================================="
    ''' <summary>
    ''' When PSETRTN is "R", the form is in the Print-More panel, so it returns to the document-kind
    ''' choice and stays open. Otherwise it releases the record connection, closes, sets Cmd0Trn to
    ''' "2" and opens ReportTutor or ExpPiQtStm depending on TutorStatus.
    ''' </summary>
    Private Sub CmdReturn_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn.Click
        ControlHide()
        If PSETRTN = "R" Then
            PrtDocKind()
            Exit Sub
        End If

        CloseRsConn()
        MyBase.Dispose()
        Me.Close()
        Cmd0Trn = "2"

        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ReportTutor.Show()
            Exit Sub
        Else
            ExpPiQtStm.Show()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Resizes the form into a small panel and marks PSETRTN so that Return comes back here. The
    ''' controls are stacked with 200-unit gaps: FramPage at 200 + 600 tall gives Label57 at 1000,
    ''' Label58 at 1600 and CmdPrtSend at 2200. CmdPrtSend ends at 2700, inside the 3000-unit form
    ''' height. All values are multiplied by ScrRate or ScrRate2.
    ''' </summary>
    Private Sub CmdPrtMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtMore.Click
        ControlHide()
        PSETRTN = "R"
        Me.Top = ScrRate * 1000
        Me.Left = 2400 * ScrRate2
        Me.Height = 3000 * ScrRate
        Me.Width = 4800 * ScrRate2
        FramPage.Visible = True
        FramPage.Top = 200 * ScrRate
        FramPage.Left = 100 * ScrRate2
        FramPage.Height = 600 * ScrRate
        FramPage.Width = 4600 * ScrRate2
        FramPage.Text = "頁數選項"
        ' CStr of 0, 1 and 2 gives the names OptPage0 to OptPage2. Their left edges fall at 100,
        ' 1200 and 2300 units times ScrRate2.
        For AAAA As Double = 0 To 2
            Me.Controls("OptPage" & CStr(AAAA)).Visible = True
            Me.Controls("OptPage" & CStr(AAAA)).Top = 200 * ScrRate
            Me.Controls("OptPage" & CStr(AAAA)).Height = 275 * ScrRate
            Me.Controls("OptPage" & CStr(AAAA)).Width = 1500 * ScrRate2
            Me.Controls("OptPage" & CStr(AAAA)).Left = 100 * ScrRate2 + AAAA * 1100 * ScrRate2
        Next AAAA
        OptPage0.Text = "全部印"
        OptPage1.Text = "從某頁印"
        OptPage2.Text = "只印某頁"
        Label57.Visible = True
        Label57.Top = FramPage.Top + FramPage.Height + 200 * ScrRate
        Label57.Left = FramPage.Left
        Label57.Height = 400 * ScrRate
        Label57.Width = 4000 * ScrRate2
        Label57.Text = "如選從某頁印或只印某頁時, 請於此輸入頁次 !"
        Text57.Visible = True
        Text57.Top = Label57.Top
        Text57.Left = Label57.Left + Label57.Width + 50 * ScrRate2
        Text57.Height = Label57.Height
        Text57.Width = 400 * ScrRate2
        ' The page-number box defaults to 1 unless it already holds a number. The label says the
        ' page is used with the from-page and single-page options.
        If Not IsNumeric(Text57.Text) Then
            Text57.Text = 1
        Else
            Text57.Text = Text57.Text
        End If
        Label58.Visible = True
        Label58.Top = Label57.Top + Label57.Height + ScrRate * 200
        Label58.Left = Label57.Left
        Label58.Height = 400 * ScrRate
        Label58.Width = 4000 * ScrRate2
        Label58.Text = "如果要印多次, 請於此輸入要印幾次 !"
        Text58.Visible = True
        Text58.Top = Label58.Top
        Text58.Left = Label58.Left + Label58.Width + 50 * ScrRate2
        Text58.Height = Label58.Height
        Text58.Width = 400 * ScrRate2
        ' The copies box also defaults to 1 when its text is not numeric.
        If Not IsNumeric(Text58.Text) Then
            Text58.Text = 1
        Else
            Text58.Text = Text58.Text
        End If
        CmdPrtSend.Visible = True
        CmdPrtSend.Top = Text58.Top + Text58.Height + 200 * ScrRate
        CmdPrtSend.Left = Label58.Left
        CmdPrtSend.Height = 500 * ScrRate
        CmdPrtSend.Width = 3300 * ScrRate2
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"
        CmdReturn.Visible = True
        CmdReturn.Top = CmdPrtSend.Top
        ' Return sits to the right of Send, at 100 + 3300 = 3400 units. With its width of 1300, it
        ' ends at 4700, inside the 4800-unit form width.
        CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdReturn.Height = 500 * ScrRate
        CmdReturn.Width = 1300 * ScrRate2
        CmdReturn.Text = "回前一畫面"

    End Sub
    ''' <summary>
    ''' Routes on PRTFORM to the check routine for that report family. An unrecognised value shows
    ''' an error, closes the form and reopens ExpPiQtStm.
    ''' </summary>
    Private Sub CmdPrtSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtSend.Click
        ControlHide()
        If PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PIMEAGW" Or PRTFORM = "PIBIG" Or PRTFORM = "QTBIG" Then
            OTEXPN = "1"
            PiRcdChk()
        ElseIf PRTFORM = "PIPFTEXCEL" Or PRTFORM = "QTPFTEXCEL" Then
            PftChk()
        ElseIf PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Or PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then
            ' With kind 1 checked, the remap and cost prompt run again. The MAIL forms match none
            ' of that routine's branches, so for them this call changes nothing.
            If OptPrtKind1.Checked = True Then
                OptPrtKindDist()
            End If
            EnqChk()
        ElseIf PRTFORM = "PISPPEXCEL" Or PRTFORM = "QTSPPEXCEL" Then
            SppPiRcdChk()
        ElseIf PRTFORM = "PIPICTURE" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTCATALOG" Then
            OTEXPN = "1"
            PiRcdChk()
        Else
            MsgBox("WRONG PARAMETER !!!!")
            Cmd0Trn = "2"
            CloseRsConn()
            Me.Close()
            ExpPiQtStm.Show()
        End If
    End Sub
#End Region
End Class
