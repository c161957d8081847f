' Resets the form to a hidden, uniformly styled state. One loop over indices 0 to 110 reaches
' every numbered control family by joining a name prefix with the index. A run of direct
' assignments then covers the individually named buttons, frames, option buttons, grids and the
' combo box. Each control gets the 細明體 font scaled by ProSinMdl01.FontRate, is made invisible and
' gets TabIndex 0. When ProSinMdl01.FormBgn is "Y", the text of the numbered controls is also
' cleared. Nothing is made visible again here, so anything that should appear afterwards must be
' shown and given a tab position after this routine runs.
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form
#Region "畫面"
    ''' <summary>
    ''' Every name built in the loop must exist on the form, or for the Opt families inside the
    ''' named frame. The string indexer of a ControlCollection returns Nothing for an unknown name,
    ''' and the property assignment that follows then throws a NullReferenceException, which stops
    ''' the reset part-way with the earlier controls already hidden.
    ''' </summary>
    Sub ControlHide()
        ' One index is shared by all families. Each If below caps it at that family's highest
        ' index, so a single sweep of 111 passes covers families of different sizes.
        Dim e As Integer
        '將所有控制項隱藏起來
        For e = 0 To 110  '索引0~110
            ' Names are formed by appending the decimal index with no padding, so e = 0 gives
            ' "Cmd00" and e = 20 gives "Cmd020". This family therefore has 21 buttons, Cmd00 to
            ' Cmd020.
            If e <= 20 Then
                ' The size is 9 points times FontRate, so FontRate 1.25 gives 11.25 points. A new
                ' Font object is created for every such assignment in this routine.
                Me.Controls("Cmd0" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd0" & e).Visible = False
                ' Once every control has TabIndex 0, any intended order among them is no longer
                ' expressed by TabIndex. Code that shows controls later has to set TabIndex again
                ' if it needs a specific order.
                Me.Controls("Cmd0" & e).TabIndex = 0
                ' FormBgn works as a switch. Only the exact string "Y" clears captions and
                ' entries. Any other value leaves the text from the previous use of the screen in
                ' place, while the control is still hidden.
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Cmd0" & e).Text = System.String.Empty
                End If
            End If
            ' The Cmd1 family covers Cmd10 to Cmd120, 21 buttons. Its names never collide with the
            ' Cmd0 family because the character after "Cmd" differs.
            If e <= 20 Then
                Me.Controls("Cmd1" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd1" & e).Visible = False
                Me.Controls("Cmd1" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Cmd1" & e).Text = System.String.Empty
                End If
            End If
            ' Cmd2 and the Cmd4 family below each stop at index 10, giving 11 controls each, from
            ' Cmd20 and Cmd40 up to Cmd210 and Cmd410.
            If e <= 10 Then
                Me.Controls("Cmd2" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd2" & e).Visible = False
                Me.Controls("Cmd2" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Cmd2" & e).Text = System.String.Empty
                End If
            End If
            If e <= 10 Then
                Me.Controls("Cmd4" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd4" & e).Visible = False
                Me.Controls("Cmd4" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Cmd4" & e).Text = System.String.Empty
                End If
            End If
            ' LblNbr and TxtNbr are handled as a pair over indices 0 to 5, so the form must hold
            ' six of each: LblNbr0 to LblNbr5 and TxtNbr0 to TxtNbr5.
            If e <= 5 Then
                Me.Controls("LblNbr" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("LblNbr" & e).Visible = False
                Me.Controls("LblNbr" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("LblNbr" & e).Text = System.String.Empty
                End If
                Me.Controls("TxtNbr" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("TxtNbr" & e).Visible = False
                Me.Controls("TxtNbr" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("TxtNbr" & e).Text = System.String.Empty
                End If
            End If
            ' LblExp0 to LblExp20 also get a blue fore color on every reset. A color changed
            ' elsewhere between calls is therefore restored here, whether or not the text is
            ' cleared.
            If e <= 20 Then
                Me.Controls("LblExp" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("LblExp" & e).Visible = False
                Me.Controls("LblExp" & e).TabIndex = 0
                Me.Controls("LblExp" & e).ForeColor = Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("LblExp" & e).Text = System.String.Empty
                End If
            End If
            ' This block covers CmdOdQtSt0 to CmdOdQtSt3 (four buttons), the one below covers
            ' CmdChoose0 to CmdChoose2 (three), and the next covers CmdReturn0 to CmdReturn5
            ' (six).
            If e <= 3 Then
                Me.Controls("CmdOdQtSt" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdOdQtSt" & e).Visible = False
                Me.Controls("CmdOdQtSt" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("CmdOdQtSt" & e).Text = System.String.Empty
                End If
            End If
            If e <= 2 Then
                Me.Controls("CmdChoose" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdChoose" & e).Visible = False
                Me.Controls("CmdChoose" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("CmdChoose" & e).Text = System.String.Empty
                End If
            End If
            If e <= 5 Then
                Me.Controls("CmdReturn" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdReturn" & e).Visible = False
                Me.Controls("CmdReturn" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("CmdReturn" & e).Text = System.String.Empty
                End If
            End If
            ' The bound 110 equals the loop's upper limit, so this test is always true and every
            ' Label1 entry is processed. For example, e = 10 yields "Label110" and e = 110 yields
            ' "Label1110".
            If e <= 110 Then
                Me.Controls("Label1" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label1" & e).Visible = False
                Me.Controls("Label1" & e).TabIndex = 0
                ' Label1 and Text1 are the only numbered families taken out of the Tab sequence
                ' here. The other families keep whatever TabStop they already had.
                Me.Controls("Label1" & e).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Label1" & e).Text = System.String.Empty
                End If
            End If
            If e <= 40 Then
                Me.Controls("Label3" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label3" & e).Visible = False
                Me.Controls("Label3" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Label3" & e).Text = System.String.Empty
                End If
            End If
            ' Text1 and Text4 share this block, so both families must have all 111 entries, Text10
            ' to Text1110 and Text40 to Text4110. Text4 keeps its current TabStop setting.
            If e <= 110 Then
                Me.Controls("Text1" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text1" & e).Visible = False
                Me.Controls("Text1" & e).TabIndex = 0
                Me.Controls("Text1" & e).TabStop = False
                Me.Controls("Text4" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text4" & e).Visible = False
                Me.Controls("Text4" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text1" & e).Text = System.String.Empty
                    Me.Controls("Text4" & e).Text = System.String.Empty
                End If
            End If
            ' Label4 also runs over the full 0 to 110 range, so Label40 to Label4110 must all
            ' exist.
            If e <= 110 Then
                Me.Controls("Label4" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label4" & e).Visible = False
                Me.Controls("Label4" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Label4" & e).Text = System.String.Empty
                End If
            End If
            ' Label5 has 11 entries, Label50 to Label510.
            If e <= 10 Then
                Me.Controls("Label5" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label5" & e).Visible = False
                Me.Controls("Label5" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Label5" & e).Text = System.String.Empty
                End If
            End If
            ' Label2 and Text2 are paired over 0 to 50, so Label20 to Label250 and Text20 to
            ' Text250 must all exist.
            If e <= 50 Then
                Me.Controls("Label2" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label2" & e).Visible = False
                Me.Controls("Label2" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Label2" & e).Text = System.String.Empty
                End If
                Me.Controls("Text2" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text2" & e).Visible = False
                Me.Controls("Text2" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text2" & e).Text = System.String.Empty
                End If
            End If
            ' Text3 and Text7 stop at 40, Text5 at 20 and Text6 at 25. Their names therefore end
            ' at Text340, Text740, Text520 and Text625.
            If e <= 40 Then
                Me.Controls("Text3" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text3" & e).Visible = False
                Me.Controls("Text3" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text3" & e).Text = System.String.Empty
                End If
            End If
            If e <= 20 Then
                Me.Controls("Text5" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text5" & e).Visible = False
                Me.Controls("Text5" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text5" & e).Text = System.String.Empty
                End If
            End If
            If e <= 25 Then
                Me.Controls("Text6" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text6" & e).Visible = False
                Me.Controls("Text6" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text6" & e).Text = System.String.Empty
                End If
            End If
            If e <= 40 Then
                Me.Controls("Text7" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text7" & e).Visible = False
                Me.Controls("Text7" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text7" & e).Text = System.String.Empty
                End If
            End If
            ' Text8 is the fourth family that spans the whole 0 to 110 range.
            If e <= 110 Then
                Me.Controls("Text8" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text8" & e).Visible = False
                Me.Controls("Text8" & e).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text8" & e).Text = System.String.Empty
                End If
            End If
            ' From here the option buttons are looked up in their own frame's Controls collection
            ' instead of the form's, because they are children of that frame. A name that exists
            ' only on the form would not be found there.
            If e <= 5 Then
                ' OptWord0 to OptWord5 only get a font and are hidden. Unlike the other option
                ' families, their TabIndex is left unchanged.
                FramWord.Controls.Item("OptWord" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramWord.Controls.Item("OptWord" & e).Visible = False
            End If
            ' OptDocKind, OptDci and OptIndex share the 0 to 4 range here. OptDocKind is reached
            ' again in the 0 to 20 block further down, which sets the same three properties, so
            ' its first five buttons are processed twice per pass.
            If e <= 4 Then
                FramDocKind.Controls.Item("OptDocKind" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDocKind.Controls.Item("OptDocKind" & e).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & e).TabIndex = 0
                FramDci.Controls.Item("OptDci" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDci.Controls.Item("OptDci" & e).Visible = False
                FramDci.Controls.Item("OptDci" & e).TabIndex = 0

                FramIndex.Controls.Item("OptIndex" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramIndex.Controls.Item("OptIndex" & e).Visible = False
                FramIndex.Controls.Item("OptIndex" & e).TabIndex = 0
            End If
            ' FramDes holds OptDes0 to OptDes3.
            If e <= 3 Then
                FramDes.Controls.Item("OptDes" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDes.Controls.Item("OptDes" & e).Visible = False
                FramDes.Controls.Item("OptDes" & e).TabIndex = 0
            End If
            ' OptPage, OptPrtKind and OptPSRec each use indices 0 to 2. OptPSRec is found inside
            ' FramPiCsRec, whose name does not match the buttons' prefix.
            If e <= 2 Then
                FramPage.Controls.Item("OptPage" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPage.Controls.Item("OptPage" & e).Visible = False
                FramPage.Controls.Item("OptPage" & e).TabIndex = 0

                FramPrtKind.Controls.Item("OptPrtKind" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPrtKind.Controls.Item("OptPrtKind" & e).Visible = False
                FramPrtKind.Controls.Item("OptPrtKind" & e).TabIndex = 0

                FramPiCsRec.Controls.Item("OptPSRec" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPiCsRec.Controls.Item("OptPSRec" & e).Visible = False
                FramPiCsRec.Controls.Item("OptPSRec" & e).TabIndex = 0
            End If
            ' These four families start at 1, not 0, because the e > 0 test skips index 0. Only
            ' OptBnd1 and OptBnd2, OptOmk1 and OptOmk2, OptAcnt1 and OptAcnt2, and OptStk1 and
            ' OptStk2 are touched, so no control with suffix 0 is required.
            If e > 0 And e <= 2 Then
                FramBnd.Controls.Item("OptBnd" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramBnd.Controls.Item("OptBnd" & e).Visible = False
                FramBnd.Controls.Item("OptBnd" & e).TabIndex = 0

                FramOmk.Controls.Item("OptOmk" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramOmk.Controls.Item("OptOmk" & e).Visible = False
                FramOmk.Controls.Item("OptOmk" & e).TabIndex = 0

                FrameAcnt.Controls.Item("OptAcnt" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FrameAcnt.Controls.Item("OptAcnt" & e).Visible = False
                FrameAcnt.Controls.Item("OptAcnt" & e).TabIndex = 0

                FrameStk.Controls.Item("OptStk" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FrameStk.Controls.Item("OptStk" & e).Visible = False
                FrameStk.Controls.Item("OptStk" & e).TabIndex = 0
            End If
            ' These are two-choice families with indices 0 and 1 only. The block also covers the
            ' pair of CmdMea buttons, which, unlike the option buttons here, sit directly on the
            ' form.
            If e <= 1 Then
                FramPaper.Controls.Item("OptPaper" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPaper.Controls.Item("OptPaper" & e).Visible = False
                FramPaper.Controls.Item("OptPaper" & e).TabIndex = 0

                FramSign.Controls.Item("OptSign" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramSign.Controls.Item("OptSign" & e).Visible = False
                FramSign.Controls.Item("OptSign" & e).TabIndex = 0

                FramVer.Controls.Item("OptVer" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramVer.Controls.Item("OptVer" & e).Visible = False
                FramVer.Controls.Item("OptVer" & e).TabIndex = 0

                Me.Controls("CmdMea" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdMea" & e).Visible = False
                Me.Controls("CmdMea" & e).TabIndex = 0
            End If
            ' OptDpt0 to OptDpt10 live in FramDept. The nested test limits FrameItemType's buttons
            ' to OptItem0 to OptItem8, so for e = 9 and e = 10 only the department buttons are
            ' touched.
            If e <= 10 Then
                FramDept.Controls.Item("OptDpt" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDept.Controls.Item("OptDpt" & e).Visible = False
                FramDept.Controls.Item("OptDpt" & e).TabIndex = 0
                If e <= 8 Then
                    FrameItemType.Controls.Item("OptItem" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                    FrameItemType.Controls.Item("OptItem" & e).Visible = False
                    FrameItemType.Controls.Item("OptItem" & e).TabIndex = 0
                End If
            End If
            ' FramNbr holds OptNbr0 to OptNbr20. FramDocKind must hold OptDocKind0 to OptDocKind20
            ' for the second OptDocKind pass to succeed.
            If e <= 20 Then
                FramNbr.Controls.Item("OptNbr" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramNbr.Controls.Item("OptNbr" & e).Visible = False
                FramNbr.Controls.Item("OptNbr" & e).TabIndex = 0

                FramDocKind.Controls.Item("OptDocKind" & e).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDocKind.Controls.Item("OptDocKind" & e).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & e).TabIndex = 0
            End If
        Next
        ' The individually named controls follow. They are referenced directly, so a missing one
        ' fails at compile time rather than at run time as in the loop. None of them has its Text
        ' cleared, whatever the value of FormBgn.
        CmdPrt.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        CmdAray0.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Each frame is hidden as a whole, and its option buttons were already hidden one by one
        ' in the loop. Because a child's own Visible stays False, showing a frame later reveals
        ' only the buttons that are separately switched back on.
        FramBnd.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' FrameStdPk and FrameDelivery hold option buttons that are not numbered. OptStdPk,
        ' OptNoStd, OptFcty and OptWhouse are therefore set by name below rather than through the
        ' loop.
        FrameStdPk.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        OptStdPk.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids are only partly reset: DGd1 gets all three properties, DGd9 keeps its font,
        ' and DGd3 keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        ' Combo1 is the last control hidden. As with the other named controls, its items and
        ' selection are not cleared here.
        Combo1.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        Combo1.TabIndex = 0
        Combo1.Visible = False

    End Sub
#End Region
End Class
