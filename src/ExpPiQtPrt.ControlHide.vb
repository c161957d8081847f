' Hides and restyles the form's inputs, labels, buttons, option buttons, frames and grids in one
' pass, so that other code can then show only the controls a step needs. ControlHide walks one
' counter from 0 to 110. For each numbered control family whose upper bound the counter has not
' passed, it builds the control's name from a prefix and the counter, gives that control a new
' font scaled by ProSinMdl01.FontRate, hides it and sets its TabIndex to 0. When
' ProSinMdl01.FormBgn is "Y", it also empties the Text of the numbered form-level controls. After
' the loop it gives the same font, hidden state and tab index to the singly named buttons, check
' boxes, frames and grids, and it reads no state other than those two ProSinMdl01 values.
Partial Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every name built in the loop must match an existing control. A ControlCollection's string
    ''' indexer returns Nothing for an unknown key, so a missing or renamed control makes the next
    ''' property set throw NullReferenceException. The method then stops partway, with the earlier
    ''' controls already hidden and the later ones untouched.
    ''' </summary>
    Public Sub ControlHide()
        Dim IntI As Integer
        ' The bound 110 is the largest family size below (Label1, Text1, Text4, Label4, Text8).
        ' Each smaller family is guarded by its own If, so one counter serves all of them. For
        ' example, at IntI = 15 the Cmd0, Cmd2 and CmdOdQtSt blocks are skipped, while the Cmd1,
        ' LblExp, Label1 and Text1 blocks still run.
        For IntI = 0 To 110
            ' Names are built by plain concatenation with no zero padding. IntI = 3 gives "Cmd03"
            ' here, and IntI = 10 in the next block gives "Cmd110", so the prefix's trailing digit
            ' is part of the name and not a second index.
            If IntI <= 9 Then
                ' Each control gets its own new Font object rather than a shared one. Its size in
                ' points is 9 times FontRate, so a FontRate of 1.5 gives 13.5 points. The Font
                ' constructor rejects a size of zero or less, so FontRate must be positive.
                Me.Controls("Cmd0" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                ' A child whose own Visible is False stays hidden when its parent is shown again.
                ' Code that later displays this control must set Visible to True on it directly.
                Me.Controls("Cmd0" + CStr(IntI)).Visible = False
                ' Every control handled here ends up with TabIndex 0. When indexes tie, keyboard
                ' tabbing among siblings falls back to z-order, so a deliberate tab sequence needs
                ' new indexes assigned after this call.
                Me.Controls("Cmd0" + CStr(IntI)).TabIndex = 0
                ' The caption is cleared only when FormBgn equals "Y". Any other value leaves the
                ' current text in place, although the control is still hidden and restyled.
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd0" + CStr(IntI)).Text = ""
            End If
            ' Covers the twenty-one buttons Cmd10 through Cmd120.
            If IntI <= 20 Then
                Me.Controls("Cmd1" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd1" + CStr(IntI)).Visible = False
                Me.Controls("Cmd1" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd1" + CStr(IntI)).Text = ""
            End If
            ' Cmd2 and LblNbr share the 0..5 range, so both families need six members: Cmd20 to
            ' Cmd25 and LblNbr0 to LblNbr5.
            If IntI <= 5 Then
                Me.Controls("Cmd2" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Cmd2" + CStr(IntI)).Visible = False
                Me.Controls("Cmd2" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd2" + CStr(IntI)).Text = ""
                Me.Controls("LblNbr" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("LblNbr" + CStr(IntI)).Visible = False
                Me.Controls("LblNbr" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblNbr" + CStr(IntI)).Text = ""
            End If
            ' TxtNbr0 to TxtNbr5 use the same 0..5 range as LblNbr, handled in a separate If
            ' block.
            If IntI <= 5 Then
                Me.Controls("TxtNbr" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("TxtNbr" + CStr(IntI)).Visible = False
                Me.Controls("TxtNbr" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("TxtNbr" + CStr(IntI)).Text = ""
            End If

            ' LblExp0 to LblExp20 are required.
            If IntI <= 20 Then
                Me.Controls("LblExp" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("LblExp" + CStr(IntI)).Visible = False
                Me.Controls("LblExp" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblExp" + CStr(IntI)).Text = ""
            End If

            ' Only four buttons, CmdOdQtSt0 to CmdOdQtSt3, are handled.
            If IntI <= 3 Then
                Me.Controls("CmdOdQtSt" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdOdQtSt" + CStr(IntI)).Visible = False
                Me.Controls("CmdOdQtSt" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdOdQtSt" + CStr(IntI)).Text = ""
            End If
            ' The indexed buttons CmdReturn0 to CmdReturn5 are separate from the single CmdReturn
            ' button handled after the loop. The name built here always has a digit appended, so
            ' it never resolves to plain "CmdReturn".
            If IntI <= 5 Then
                Me.Controls("CmdReturn" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdReturn" + CStr(IntI)).Visible = False
                Me.Controls("CmdReturn" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdReturn" + CStr(IntI)).Text = ""
            End If

            ' This test holds on every pass of the loop, so Label10 through Label1110 must all
            ' exist. At IntI = 110 the built name is "Label1110".
            If IntI <= 110 Then
                Me.Controls("Label1" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label1" + CStr(IntI)).Visible = False
                Me.Controls("Label1" + CStr(IntI)).TabIndex = 0
                ' Label1 and Text1 also have TabStop turned off, unlike most families. They stay
                ' out of keyboard tabbing after being shown again unless TabStop is set back to
                ' True.
                Me.Controls("Label1" + CStr(IntI)).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label1" + CStr(IntI)).Text = ""
            End If

            ' Label30 to Label340 are required.
            If IntI <= 40 Then
                Me.Controls("Label3" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label3" + CStr(IntI)).Visible = False
                Me.Controls("Label3" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label3" + CStr(IntI)).Text = ""
            End If

            ' Text1 and Text4 share one block that runs for every index, so both families need all
            ' 111 members.
            If IntI <= 110 Then
                Me.Controls("Text1" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text1" + CStr(IntI)).Visible = False
                Me.Controls("Text1" + CStr(IntI)).TabIndex = 0
                Me.Controls("Text1" + CStr(IntI)).TabStop = False
                ' Text4 keeps whatever TabStop value it already had; only its font, visibility and
                ' index are reset.
                Me.Controls("Text4" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text4" + CStr(IntI)).Visible = False
                Me.Controls("Text4" + CStr(IntI)).TabIndex = 0
                ' One FormBgn test clears both captions for this index.
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text1" + CStr(IntI)).Text = ""
                    Me.Controls("Text4" + CStr(IntI)).Text = ""
                End If
            End If
            ' Label40 to Label4110 are required.
            If IntI <= 110 Then
                Me.Controls("Label4" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label4" + CStr(IntI)).Visible = False
                Me.Controls("Label4" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label4" + CStr(IntI)).Text = ""
            End If
            ' Label50 to Label510 are required.
            If IntI <= 10 Then
                Me.Controls("Label5" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label5" + CStr(IntI)).Visible = False
                Me.Controls("Label5" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label5" + CStr(IntI)).Text = ""
            End If

            ' Label2 and Text2 share the 0..50 bound, so Label20 to Label250 and Text20 to Text250
            ' must all exist.
            If IntI <= 50 Then
                Me.Controls("Label2" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Label2" + CStr(IntI)).Visible = False
                Me.Controls("Label2" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label2" + CStr(IntI)).Text = ""
                Me.Controls("Text2" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text2" + CStr(IntI)).Visible = False
                Me.Controls("Text2" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text2" + CStr(IntI)).Text = ""
            End If

            ' Text30 to Text340 are required.
            If IntI <= 40 Then
                Me.Controls("Text3" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text3" + CStr(IntI)).Visible = False
                Me.Controls("Text3" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text3" + CStr(IntI)).Text = ""
            End If

            ' Text50 to Text520 are required.
            If IntI <= 20 Then
                Me.Controls("Text5" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text5" + CStr(IntI)).Visible = False
                Me.Controls("Text5" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text5" + CStr(IntI)).Text = ""
            End If
            ' Text60 to Text625 are required.
            If IntI <= 25 Then
                Me.Controls("Text6" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text6" + CStr(IntI)).Visible = False
                Me.Controls("Text6" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text6" + CStr(IntI)).Text = ""
            End If
            ' Text70 to Text730 are required.
            If IntI <= 30 Then
                Me.Controls("Text7" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text7" + CStr(IntI)).Visible = False
                Me.Controls("Text7" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text7" + CStr(IntI)).Text = ""
            End If
            ' Text80 to Text8110 are required, like the other families that run on every pass.
            If IntI <= 110 Then
                Me.Controls("Text8" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("Text8" + CStr(IntI)).Visible = False
                Me.Controls("Text8" + CStr(IntI)).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text8" + CStr(IntI)).Text = ""
            End If
            ' The option buttons sit inside frames, and a Controls collection looks up direct
            ' children only. They are therefore found through each frame's own Controls
            ' collection. Their text is never cleared, whatever FormBgn holds.
            If IntI <= 5 Then
                FramWord.Controls("OptWord" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                ' OptWord gets no TabIndex assignment, so the OptWord buttons keep their existing
                ' indexes inside FramWord.
                FramWord.Controls("OptWord" + CStr(IntI)).Visible = False
            End If
            ' Indexes 0 to 4 apply to OptDocKind, OptDci and OptIndex. OptDocKind is also covered
            ' by the 0..20 block below, so its first five members receive the same settings twice.
            If IntI <= 4 Then
                FramDocKind.Controls("OptDocKind" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDocKind.Controls("OptDocKind" + CStr(IntI)).Visible = False
                FramDocKind.Controls("OptDocKind" + CStr(IntI)).TabIndex = 0

                FramDci.Controls("OptDci" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDci.Controls("OptDci" + CStr(IntI)).Visible = False
                FramDci.Controls("OptDci" + CStr(IntI)).TabIndex = 0
                FramIndex.Controls("OptIndex" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramIndex.Controls("OptIndex" + CStr(IntI)).Visible = False
                FramIndex.Controls("OptIndex" + CStr(IntI)).TabIndex = 0
            End If
            ' OptDes0 to OptDes3 must exist inside FramDes.
            If IntI <= 3 Then
                FramDes.Controls("OptDes" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDes.Controls("OptDes" + CStr(IntI)).Visible = False
                FramDes.Controls("OptDes" + CStr(IntI)).TabIndex = 0
            End If

            ' Three option buttons each, indexes 0 to 2, for OptPage, OptPrtKind and OptPSRec.
            ' OptPSRec is looked up inside FramPiCsRec, not in a frame named after it.
            If IntI <= 2 Then
                FramPage.Controls("OptPage" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPage.Controls("OptPage" + CStr(IntI)).Visible = False
                FramPage.Controls("OptPage" + CStr(IntI)).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPrtKind.Controls("OptPrtKind" + CStr(IntI)).Visible = False
                FramPrtKind.Controls("OptPrtKind" + CStr(IntI)).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPiCsRec.Controls("OptPSRec" + CStr(IntI)).Visible = False
                FramPiCsRec.Controls("OptPSRec" + CStr(IntI)).TabIndex = 0
            End If
            ' The lower test skips IntI = 0, so these four families are reached only at indexes 1
            ' and 2. Any control ending in 0 in these frames is left unchanged.
            If IntI > 0 And IntI <= 2 Then
                FramBnd.Controls("OptBnd" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramBnd.Controls("OptBnd" + CStr(IntI)).Visible = False
                FramBnd.Controls("OptBnd" + CStr(IntI)).TabIndex = 0
                FramOmk.Controls("OptOmk" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramOmk.Controls("OptOmk" + CStr(IntI)).Visible = False
                FramOmk.Controls("OptOmk" + CStr(IntI)).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FrameAcnt.Controls("OptAcnt" + CStr(IntI)).Visible = False
                FrameAcnt.Controls("OptAcnt" + CStr(IntI)).TabIndex = 0
                FrameStk.Controls("OptStk" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FrameStk.Controls("OptStk" + CStr(IntI)).Visible = False
                FrameStk.Controls("OptStk" + CStr(IntI)).TabIndex = 0
            End If
            ' Only indexes 0 and 1 are used here: two options each in FramPaper, FramSign and
            ' FramVer, plus CmdMea0 and CmdMea1, which are looked up on the form itself.
            If IntI <= 1 Then
                FramPaper.Controls("OptPaper" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramPaper.Controls("OptPaper" + CStr(IntI)).Visible = False
                FramPaper.Controls("OptPaper" + CStr(IntI)).TabIndex = 0
                FramSign.Controls("OptSign" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramSign.Controls("OptSign" + CStr(IntI)).Visible = False
                FramSign.Controls("OptSign" + CStr(IntI)).TabIndex = 0
                FramVer.Controls("OptVer" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramVer.Controls("OptVer" + CStr(IntI)).Visible = False
                FramVer.Controls("OptVer" + CStr(IntI)).TabIndex = 0
                Me.Controls("CmdMea" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                Me.Controls("CmdMea" + CStr(IntI)).Visible = False
                Me.Controls("CmdMea" + CStr(IntI)).TabIndex = 0
            End If
            ' OptDpt0 to OptDpt10 must exist inside FramDept. The nested test narrows OptItem to
            ' indexes 0 to 8 within the same pass.
            If IntI <= 10 Then
                FramDept.Controls("OptDpt" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDept.Controls("OptDpt" + CStr(IntI)).Visible = False
                FramDept.Controls("OptDpt" + CStr(IntI)).TabIndex = 0
                If IntI <= 8 Then
                    FrameItemType.Controls("OptItem" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                    FrameItemType.Controls("OptItem" + CStr(IntI)).Visible = False
                    FrameItemType.Controls("OptItem" + CStr(IntI)).TabIndex = 0
                End If
            End If
            ' FramNbr must hold OptNbr0 to OptNbr20, and FramDocKind must hold OptDocKind0 to
            ' OptDocKind20, for the loop to finish.
            If IntI <= 20 Then
                FramNbr.Controls("OptNbr" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramNbr.Controls("OptNbr" + CStr(IntI)).Visible = False
                FramNbr.Controls("OptNbr" + CStr(IntI)).TabIndex = 0
                FramDocKind.Controls("OptDocKind" + CStr(IntI)).Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
                FramDocKind.Controls("OptDocKind" + CStr(IntI)).Visible = False
                FramDocKind.Controls("OptDocKind" + CStr(IntI)).TabIndex = 0
            End If
        Next
        ' From here on, controls are reached through their own fields instead of built names. Each
        ' receives the same font, hidden state and zero tab index as the numbered families.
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
        ' CmdSameNo0 and CmdSameNo1 have Visible set both before and after the font. They end
        ' hidden and restyled like the other buttons.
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
        ' The frames are hidden after the loop has already hidden their option buttons. When a
        ' frame is shown again, those children's own Visible flags keep them hidden until each is
        ' shown individually.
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
        ' FrameStdPk, FrameDelivery and the options OptStdPk, OptNoStd, OptFcty and OptWhouse have
        ' no numbered families, so they are handled one by one through their fields.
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
        ' CmdItmCsRec receives the same three settings again here, which leaves its state as it
        ' was set above.
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        ' CmdItemType is handled only here, not in any numbered family.
        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The three grids are handled differently. DGd1 gets font, visibility and tab index; DGd9
        ' keeps its current font.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0

        ' DGd3 is hidden and restyled, but it keeps its current tab index.
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * ProSinMdl01.FontRate)
    End Sub
End Class
