' Runs the print-options form: keyboard moves between a group of text boxes, option-button clicks
' keep pairs of options consistent and block some choices, and the buttons either lay out a
' page-and-copies panel or start the print. OptPrtKindDist turns the chosen print kind into the
' shared PRTFORM code. CmdPrtSend calls it for enquiry forms and then hands off to a different
' check routine for each PRTFORM value. PSETRTN links the buttons: CmdPrtMore sets it to "R", so a
' later Return calls PrtDocKind instead of closing the form and showing ExpPiQtStm. PCNT holds the
' percentage typed when OptKind2 is accepted.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it is an Object. OptKind2_Click sets it to 0 or to the parsed
    ''' number.
    ''' </summary>
    Dim PCNT

    ''' <summary>
    ''' T1 is the index of the focused box among Text51 to Text53. Because + binds tighter than
    ''' &amp;, "Text5" &amp; T1 + 1 with T1 = 2 builds "Text53", not "Text521".
    ''' </summary>
    Private Sub Text50_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text53.KeyDown, Text52.KeyDown, Text51.KeyDown, Text50.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            ' Enter only moves forward from 1 or 2 and does not wrap. On the last box, or when T1
            ' is 0, it does nothing.
            If T1 > 0 And T1 < 3 Then
                Me.Controls("Text5" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
            End If
        End If
        If e.KeyCode = Keys.Up Then
            ' Up at the top box, or from any T1 of 1 or less, stays on Text51 and resets T1 to 1.
            ' The index therefore never drops below 1 here.
            If T1 > 1 Then
                Me.Controls("Text5" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text51.Focus()
                T1 = 1
            End If
        End If
        If e.KeyCode = Keys.Down Then
            ' Down below 3 steps forward, so T1 = 0 lands on Text51. At 3 or above it pins focus
            ' to Text53 and T1 to 3.
            If T1 < 3 Then
                Me.Controls("Text5" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text53.Focus()
                T1 = 3
            End If
        End If
        ' PageDown leaves the group through ControlHide and sets PQChg to "N", whatever box has
        ' focus.
        If e.KeyCode = Keys.PageDown Then
            ControlHide()
            PQChg = "N"
        End If
    End Sub

    ''' <summary>
    ''' This and the matching handlers for OptNbr, OptDci and OptPrtKind only set their own button
    ''' to checked. They clear no partner button.
    ''' </summary>
    Private Sub OptNbr0_Click(sender As Object, e As System.EventArgs) Handles OptNbr0.Click

        OptNbr0.Checked = True

    End Sub

    Private Sub OptNbr1_Click(sender As Object, e As System.EventArgs) Handles OptNbr1.Click

        OptNbr1.Checked = True

    End Sub

    Private Sub OptNbr2_Click(sender As Object, e As System.EventArgs) Handles OptNbr2.Click

        OptNbr2.Checked = True

    End Sub

    Private Sub OptNbr3_Click(sender As Object, e As System.EventArgs) Handles OptNbr3.Click

        OptNbr3.Checked = True

    End Sub

    Private Sub OptNbr4_Click(sender As Object, e As System.EventArgs) Handles OptNbr4.Click

        OptNbr4.Checked = True

    End Sub

    Private Sub OptNbr5_Click(sender As Object, e As System.EventArgs) Handles OptNbr5.Click

        OptNbr5.Checked = True

    End Sub

    Private Sub OptNbr6_Click(sender As Object, e As System.EventArgs) Handles OptNbr6.Click

        OptNbr6.Checked = True

    End Sub

    Private Sub OptNbr7_Click(sender As Object, e As System.EventArgs) Handles OptNbr7.Click

        OptNbr7.Checked = True

    End Sub

    Private Sub OptNbr8_Click(sender As Object, e As System.EventArgs) Handles OptNbr8.Click

        OptNbr8.Checked = True

    End Sub

    Private Sub OptNbr9_Click(sender As Object, e As System.EventArgs) Handles OptNbr9.Click

        OptNbr9.Checked = True

    End Sub

    Private Sub OptNbr10_Click(sender As Object, e As System.EventArgs) Handles OptNbr10.Click

        OptNbr10.Checked = True

    End Sub

    Private Sub OptNbr11_Click(sender As Object, e As System.EventArgs) Handles OptNbr11.Click

        OptNbr11.Checked = True

    End Sub

    Private Sub Optdci0_Click(sender As Object, e As System.EventArgs) Handles OptDci0.Click

        OptDci0.Checked = True

    End Sub

    Private Sub Optdci1_Click(sender As Object, e As System.EventArgs) Handles OptDci1.Click

        OptDci1.Checked = True

    End Sub

    Private Sub Optdci2_Click(sender As Object, e As System.EventArgs) Handles OptDci2.Click

        OptDci2.Checked = True

    End Sub

    Private Sub Optdci3_Click(sender As Object, e As System.EventArgs) Handles OptDci3.Click

        OptDci3.Checked = True

    End Sub

    Private Sub Optdci4_Click(sender As Object, e As System.EventArgs) Handles OptDci4.Click

        OptDci4.Checked = True

    End Sub

    Private Sub Optprtkind0_Click(sender As Object, e As System.EventArgs) Handles OptPrtKind0.Click

        OptPrtKind0.Checked = True

    End Sub

    Private Sub Optprtkind1_Click(sender As Object, e As System.EventArgs) Handles OptPrtKind1.Click

        OptPrtKind1.Checked = True

    End Sub

    Private Sub Optprtkind2_Click(sender As Object, e As System.EventArgs) Handles OptPrtKind2.Click

        OptPrtKind2.Checked = True

    End Sub

    ''' <summary>
    ''' Rewrites PRTFORM to match the checked print-kind option. The SPP forms are never changed.
    ''' Each PI or QT family code moves to its PRNT, ENQ or PFT form, and any code not listed stays
    ''' as it is.
    ''' </summary>
    Sub OptPrtKindDist()
        If PRTFORM = "PISPP" Or PRTFORM = "QTSPP" Then
        Else
            If OptPrtKind0.Checked = True Then
                ' The PI and QT lines move any member of the family to the PRNT code. For example,
                ' PIPFT with option 0 checked becomes PIPRNT. The lines for the Excel codes and
                ' PIMEAGW assign the same value back, so those codes are left unchanged.
                If PRTFORM = "PIPRNT" Or PRTFORM = "PIENQ" Or PRTFORM = "PIPFT" Then PRTFORM = "PIPRNT"
                If PRTFORM = "CNPIEXCEL" Then PRTFORM = "CNPIEXCEL"
                If PRTFORM = "PICPIEXCEL" Then PRTFORM = "PICPIEXCEL"
                If PRTFORM = "QTPRNT" Or PRTFORM = "QTENQ" Or PRTFORM = "QTPFT" Then PRTFORM = "QTPRNT"
                If PRTFORM = "PIMEAGW" Then PRTFORM = "PIMEAGW"
            End If
            If OptPrtKind1.Checked Then
                If PRTFORM = "PIPRNT" Or PRTFORM = "PIENQ" Or PRTFORM = "PIPFT" Then PRTFORM = "PIENQ"
                If PRTFORM = "QTPRNT" Or PRTFORM = "QTENQ" Or PRTFORM = "QTPFT" Then PRTFORM = "QTENQ"
                ' The cost prompt appears only when the result is PIENQ or QTENQ and CSTPON is
                ' "Y". The ST and non-ST branches ask the same question and map the answer the
                ' same way.
                If PRTFORM = "PIENQ" Or PRTFORM = "QTENQ" Then
                    If CSTPON = "Y" Then
                        If CaseType = "ST" Then
                            If CSTPON = "Y" Then
                                ' The button flags add up to 1 + 2 = 3, the Yes/No/Cancel set, and
                                ' vbMsgBoxRight right-aligns the text. Yes stores "P", Cancel
                                ' stores "B", and No stores "N".
                                Select Case MsgBox("有PI/QT成本者: (Y) 要印表, 顯示成本 , (N) 不要印表, (取消) 要印表, 但不顯示成本 !", vbOKCancel + vbAbortRetryIgnore + vbMsgBoxRight)
                                    Case vbYes
                                        CSTPON = "P"
                                    Case vbCancel
                                        CSTPON = "B"
                                    Case Else
                                        CSTPON = "N"
                                End Select
                            End If
                        Else
                            Select Case MsgBox("有PI/QT成本者: (Y) 要印表, 顯示成本 , (N) 不要印表, (取消) 要印表, 但不顯示成本 !", vbOKCancel + vbAbortRetryIgnore + vbMsgBoxRight)
                                Case vbYes
                                    CSTPON = "P"
                                Case vbCancel
                                    CSTPON = "B"
                                Case Else
                                    CSTPON = "N"
                            End Select
                        End If
                    End If
                End If
            End If
            If OptPrtKind2.Checked Then
                ' With option 2 checked, PIENQ becomes PIPFT and QTENQ becomes QTPFT. CNPIEXCEL is
                ' assigned back to itself.
                If PRTFORM = "PIPRNT" Or PRTFORM = "PIENQ" Or PRTFORM = "PIPFT" Then PRTFORM = "PIPFT"
                If PRTFORM = "CNPIEXCEL" Then PRTFORM = "CNPIEXCEL"
                If PRTFORM = "QTPRNT" Or PRTFORM = "QTENQ" Or PRTFORM = "QTPFT" Then PRTFORM = "QTPFT"
            End If
        End If
    End Sub

    Private Sub OptBnd1_Click(sender As Object, e As System.EventArgs) Handles OptBnd1.Click

        ' The Bnd pair, like the Kind, Omk, Acnt and Stk pairs, unchecks its partner in code so
        ' only one of the two is left checked.
        OptBnd1.Checked = True
        OptBnd2.Checked = False

    End Sub

    Private Sub OptBnd2_Click(sender As Object, e As System.EventArgs) Handles OptBnd2.Click

        OptBnd2.Checked = True
        OptBnd1.Checked = False

    End Sub

    Private Sub OptKind1_Click(sender As Object, e As System.EventArgs) Handles OptKind1.Click

        OptKind1.Checked = True
        OptKind2.Checked = False

    End Sub

    Private Sub OptKind2_Click(sender As Object, e As System.EventArgs) Handles OptKind2.Click

        ' CNPIEXCEL forces this back to OptKind1. Only PIPRNT and PIFBND accept the option and ask
        ' for a percentage. For any other PRTFORM the handler changes nothing.
        If PRTFORM = "CNPIEXCEL" Then
            OptKind2.Checked = False
            OptKind1.Checked = True
        Else
            If PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Then
                OptKind2.Checked = True
                OptKind1.Checked = False

                Dim T11A = "請於下列方塊中輸入 UNDER VALUE 的 % ! 如 80, 12.5...ETC.  0 代表依照自己一項一項輸入的價錢 !! 不會做任何運算 !!!!"
                Dim T21A = "列印 UNDER VALUE PROFORMA INVOICE 資料表"
                Dim PICINP = ""
                ' The box is placed at ScrRate2 * 2500 across and ScrRate * 2500 down, the same
                ' scale pair the layout code uses.
                Dim m = InputBox(T11A, T21A, PICINP, ScrRate2 * 2500, ScrRate * 2500)
                ' A blank answer and a non-numeric one both leave PCNT at 0; the non-numeric case
                ' also shows a message. Input "12.5" gives PCNT = 12.5.
                If Trim(m) = "" Then
                    PCNT = 0
                Else
                    If Not IsNumeric(m) Then
                        MsgBox("輸入的資料必須是數字 ! 如 80, 66.66 ! 現在系統只能當做 0 !  不會做任何運算 !!!!")
                        PCNT = 0
                    Else
                        PCNT = CDbl(m)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub OptOmk1_Click(sender As Object, e As System.EventArgs) Handles OptOmk1.Click

        ' Option 1 is kept only when MPUMK is "P". Any other value moves the check to option 2,
        ' and OptAcnt1 below follows the same rule.
        If MPUMK <> "P" Then
            OptOmk1.Checked = False
            OptOmk2.Checked = True
        Else
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If

    End Sub

    Private Sub OptOmk2_Click(sender As Object, e As System.EventArgs) Handles OptOmk2.Click

        OptOmk2.Checked = True
        OptOmk1.Checked = False

    End Sub

    Private Sub Optacnt1_Click(sneder As Object, e As System.EventArgs) Handles OptAcnt1.Click

        If MPUMK <> "P" Then
            OptAcnt2.Checked = True
            OptAcnt1.Checked = False
        Else
            OptAcnt1.Checked = True
            OptAcnt2.Checked = False
        End If

    End Sub

    Private Sub Optacnt2_Click(sender As Object, e As System.EventArgs) Handles OptAcnt2.Click

        OptAcnt2.Checked = True
        OptAcnt1.Checked = False

    End Sub

    Private Sub OptStk1_Click(sender As Object, e As System.EventArgs) Handles OptStk1.Click

        ' When MAUT is "1", a message is shown and the code sets neither Stk button.
        If MAUT = "1" Then
            MsgBox("此功能要豪華版才有 !")
        Else
            OptStk1.Checked = True
            OptStk2.Checked = False
        End If

    End Sub

    Private Sub OptStk2_Click(sender As Object, e As System.EventArgs) Handles OptStk2.Click

        If MAUT = "1" Then

            MsgBox("此功能要豪華版才有 !")

        Else
            OptStk2.Checked = True
            OptStk1.Checked = False
        End If

    End Sub

    Private Sub CmdReturn_Click1(sender As Object, e As System.EventArgs) Handles CmdReturn.Click

        ' ControlHide runs first on both paths. PSETRTN equal to "R", set by CmdPrtMore, returns
        ' to PrtDocKind. Otherwise the form closes, Cmd0Trn is set to "2" and ExpPiQtStm is shown.
        ControlHide()
        If PSETRTN = "R" Then
            PrtDocKind()
        Else
            Me.Close()
            CloseRsConn()
            Cmd0Trn = "2"
            ExpPiQtStm.Show()
        End If

    End Sub

    Private Sub CmdPrtMore_Click(sender As Object, e As System.EventArgs) Handles CmdPrtMore.Click

        Dim N3 As Double
        ControlHide()
        ' Setting "R" here makes the next Return go to PrtDocKind instead of leaving the form.
        PSETRTN = "R"
        ' Vertical sizes scale by ScrRate and horizontal sizes by ScrRate2 throughout this layout.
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
        ' The three page options share one row, starting 1100 scaled units apart. For N3 = 2 the
        ' left edge is (100 + 2200) * ScrRate2.
        For N3 = 0 To 2
            Controls("OptPage" & N3).Visible = True
            Controls("OptPage" & N3).Top = 200 * ScrRate
            Controls("OptPage" & N3).Height = 275 * ScrRate
            Controls("OptPage" & N3).Width = 1500 * ScrRate2
            Controls("OptPage" & N3).Left = 100 * ScrRate2 + N3 * 1100 * ScrRate2
        Next N3
        OptPage0.Text = "全部印"
        OptPage1.Text = "從某頁印"
        OptPage2.Text = "只印某頁"

        Label57.Visible = True
        ' Each row is placed below the one before it. With a single ScrRate, Label57 sits at (200
        ' + 600 + 200) * ScrRate = 1000 * ScrRate, and its text box starts 4000 + 50 units across.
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
        ' Any text that is not numeric, an empty box included, becomes 1. A numeric value is kept.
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
        ' The copy count gets the same default: non-numeric text becomes 1.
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
        CmdReturn.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdReturn.Height = 500 * ScrRate
        CmdReturn.Width = 1300 * ScrRate2
        CmdReturn.Text = "回前一畫面"


    End Sub


    Private Sub CmdPrtSend_Click(sender As Object, e As System.EventArgs) Handles CmdPrtSend.Click

        ControlHide()
        ' This branch dispatches on PRTFORM after hiding the panel. These print codes set OTEXPN
        ' to "1" before PiRcdChk.
        If PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIPRNT" Or PRTFORM = "PIFBND" Or PRTFORM = "QTPRNT" Or PRTFORM = "PIMEAGW" Then
            OTEXPN = "1"
            PiRcdChk()
        ElseIf PRTFORM = "PIPFT" Or PRTFORM = "QTPFT" Then
            PftChk()
        ElseIf PRTFORM = "PIENQ" Or PRTFORM = "QTENQ" Or PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then
            ' OptPrtKindDist is called only when option 1 is checked. The ENQMAIL codes pass
            ' through it unchanged, and only PIENQ or QTENQ can bring up the cost prompt.
            If OptPrtKind1.Checked Then OptPrtKindDist()
            EnqChk()
        ElseIf PRTFORM = "PISPP" Or PRTFORM = "QTSPP" Then
            SppPiRcdChk()
        Else
            ' An unrecognised PRTFORM sets Cmd0Trn to "2", closes the connection and the form, and
            ' goes back to ExpPiQtStm, as a plain Return does.
            MsgBox("WRONG PARAMETER !!!!")
            Cmd0Trn = "2"
            CloseRsConn()
            Me.Close()
            ExpPiQtStm.Show()
        End If

    End Sub


End Class
