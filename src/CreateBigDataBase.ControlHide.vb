' Resets CreateBigDataBase to a hidden, blank layout that a caller then builds a single screen on.
' One counter from 0 to 110 drives every numbered group. Each group has its own upper bound, and
' its controls are found by name either on the form or inside the panel or frame that holds them.
' After the loop, the controls with fixed names are reset one by one, followed by the frames and
' the grids. FontRate and FormBgn are shared form state that is read throughout and never assigned
' here, so both must be set before the call.
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides every field, button, label, option group and grid on the form. Each gets tab index 0
    ''' and the fixed font family at FontRate * 9 points. Text is cleared only when FormBgn is "Y",
    ''' so on later calls typed values stay in the hidden controls. Callers must show and re-order
    ''' whatever they need afterwards.
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer
        ' Controls are found by a prefix plus the unpadded index, so one pass serves every group.
        ' 110 is the highest index of the largest groups, and a group extended past 110 needs this
        ' bound raised. At I = 7 the pass touches Cmd07, Cmd17, LblExp7, Label17, Label37, Text17,
        ' Text47, Label47, Label57, Text27 and more.
        For I = 0 To 110
            ' The Cmd0 group runs from Cmd00 to Cmd09. The zero belongs to the prefix; it is not
            ' padding.
            If I <= 9 Then
                ' A lookup by name returns Nothing when no control has that name. Every name
                ' inside a block's range must therefore exist, or the property access throws
                ' NullReferenceException and the controls not yet reached are left untouched. Font
                ' size is in points, so FontRate 1.2 gives 10.8 pt. A FontRate of zero or less
                ' makes the Font constructor throw.
                Me.Controls("Cmd0" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                ' A hidden control cannot keep focus, so if one of these had focus, WinForms moves
                ' the focus to another control.
                Me.Controls("Cmd0" & CStr(I)).Visible = False
                ' Every control ends with TabIndex 0. Equal tab indexes are allowed, and ties
                ' inside one container fall back to z-order, so a caller that needs a set tab
                ' order must assign new indexes after showing its controls.
                Me.Controls("Cmd0" & CStr(I)).TabIndex = 0
                ' Only the Cmd0, Label1, Text1 and Text4 groups also lose their tab stop. The
                ' other groups keep the TabStop they already had.
                Me.Controls("Cmd0" & CStr(I)).TabStop = False
                ' Only the exact string "Y" clears text. Any other value, an empty FormBgn
                ' included, keeps whatever text is there.
                If FormBgn = "Y" Then
                    Me.Controls("Cmd0" & CStr(I)).Text = ""
                End If
            End If
            ' The prefix ends in a digit, so I = 12 here names Cmd112. The group index is whatever
            ' follows the prefix.
            If I <= 20 Then
                ' Cmd1 spans I = 0 to 20, so its names run from Cmd10 to Cmd120, and all
                ' twenty-one buttons must sit directly on the form.
                Me.Controls("Cmd1" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd1" & CStr(I)).Visible = False
                Me.Controls("Cmd1" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Cmd1" & CStr(I)).Text = ""
                End If
            End If
            ' Cmd2 and LblNbr share the bound 5, so each group needs six controls, index 0 through
            ' 5.
            If I <= 5 Then
                Me.Controls("Cmd2" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Cmd2" & CStr(I)).Visible = False
                Me.Controls("Cmd2" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Cmd2" & CStr(I)).Text = ""
                End If
                Me.Controls("LblNbr" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                ' Labels cannot take focus, so the tab index given to LblNbr affects only ordering
                ' and never makes a label a tab stop.
                Me.Controls("LblNbr" & CStr(I)).Visible = False
                Me.Controls("LblNbr" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("LblNbr" & CStr(I)).Text = ""
                End If
            End If
            ' TxtNbr has the same bound as LblNbr but sits in its own block, so changing one bound
            ' does not change the other.
            If I <= 5 Then
                Me.Controls("TxtNbr" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("TxtNbr" & CStr(I)).Visible = False
                Me.Controls("TxtNbr" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("TxtNbr" & CStr(I)).Text = ""
                End If
            End If
            If I <= 20 Then
                ' LblExp0 to LblExp20 are looked up through Me.Controls, so all twenty-one must be
                ' direct children of the form.
                Me.Controls("LblExp" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("LblExp" & CStr(I)).Visible = False
                Me.Controls("LblExp" & CStr(I)).TabIndex = 0
                ' The colour is set back to blue on every call, so colour changes made while these
                ' labels were shown do not survive a reset.
                Me.Controls("LblExp" & CStr(I)).ForeColor = System.Drawing.Color.Blue
                If FormBgn = "Y" Then
                    Me.Controls("LblExp" & CStr(I)).Text = ""
                End If
            End If
            If I <= 3 Then
                ' Four status buttons are reset here, CmdOdQtSt0 through CmdOdQtSt3.
                Me.Controls("CmdOdQtSt" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("CmdOdQtSt" & CStr(I)).Visible = False
                Me.Controls("CmdOdQtSt" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("CmdOdQtSt" & CStr(I)).Text = ""
                End If
            End If
            If I <= 5 Then
                ' The prefix plus a digit names the numbered buttons CmdReturn0 to CmdReturn5. The
                ' unnumbered CmdReturn is a different control and is reset separately after the
                ' loop.
                Me.Controls("CmdReturn" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("CmdReturn" & CStr(I)).Visible = False
                Me.Controls("CmdReturn" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("CmdReturn" & CStr(I)).Text = ""
                End If
            End If
            If I <= 110 Then
                Me.Controls("Label1" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Label1" & CStr(I)).Visible = False
                Me.Controls("Label1" & CStr(I)).TabIndex = 0
                Me.Controls("Label1" & CStr(I)).TabStop = False
                If FormBgn = "Y" Then
                    Me.Controls("Label1" & CStr(I)).Text = ""
                End If
            End If
            If I <= 40 Then
                ' Label3 and Text3 both stop at 40, but they sit in separate blocks, so each bound
                ' must be kept on its own.
                Me.Controls("Label3" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Label3" & CStr(I)).Visible = False
                Me.Controls("Label3" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label3" & CStr(I)).Text = ""
                End If
            End If
            If I <= 110 Then
                ' Unpadded numbers keep the names apart. I = 2 gives Text12 and I = 20 gives
                ' Text120, which are two different controls.
                Me.Controls("Text1" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text1" & CStr(I)).Visible = False
                Me.Controls("Text1" & CStr(I)).TabIndex = 0
                Me.Controls("Text1" & CStr(I)).TabStop = False
                ' Controls(name) searches only the direct children of that collection. Controls
                ' placed inside Panel4 or a frame must be looked up through that container,
                ' because Me.Controls would not find them.
                Me.Panel4.Controls("Text4" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Panel4.Controls("Text4" & CStr(I)).Visible = False
                Me.Panel4.Controls("Text4" & CStr(I)).TabIndex = 0
                Me.Panel4.Controls("Text4" & CStr(I)).TabStop = False
                ' One FormBgn check clears both the form-level Text1 box and the Panel4 Text4 box
                ' that share this index.
                If FormBgn = "Y" Then
                    Me.Controls("Text1" & CStr(I)).Text = ""
                    Me.Panel4.Controls("Text4" & CStr(I)).Text = ""
                End If
            End If
            If I <= 110 Then
                ' Label4 labels are also looked up through Panel4, so they must be its direct
                ' children and not sit on the form.
                Me.Panel4.Controls("Label4" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Panel4.Controls("Label4" & CStr(I)).Visible = False
                Me.Panel4.Controls("Label4" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Panel4.Controls("Label4" & CStr(I)).Text = ""
                End If
            End If
            If I <= 10 Then
                ' Label5 runs from 0 to 10, which is eleven labels.
                Me.Controls("Label5" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Label5" & CStr(I)).Visible = False
                Me.Controls("Label5" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label5" & CStr(I)).Text = ""
                End If
            End If
            If I <= 50 Then
                ' Label2 and Text2 are reset together for indices 0 to 50, so each group needs
                ' fifty-one controls.
                Me.Controls("Label2" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Label2" & CStr(I)).Visible = False
                Me.Controls("Label2" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label2" & CStr(I)).Text = ""
                End If
                Me.Controls("Text2" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text2" & CStr(I)).Visible = False
                Me.Controls("Text2" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text2" & CStr(I)).Text = ""
                End If
            End If
            If I <= 40 Then
                Me.Controls("Text3" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text3" & CStr(I)).Visible = False
                Me.Controls("Text3" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text3" & CStr(I)).Text = ""
                End If
            End If
            If I <= 20 Then
                ' Text5, Text6, Text7 and Text8 use the bounds 20, 25, 30 and 110. Every box from
                ' index 0 up to its group's bound must exist on the form.
                Me.Controls("Text5" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text5" & CStr(I)).Visible = False
                Me.Controls("Text5" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text5" & CStr(I)).Text = ""
                End If
            End If
            If I <= 25 Then
                Me.Controls("Text6" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text6" & CStr(I)).Visible = False
                Me.Controls("Text6" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text6" & CStr(I)).Text = ""
                End If
            End If
            If I <= 30 Then
                Me.Controls("Text7" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text7" & CStr(I)).Visible = False
                Me.Controls("Text7" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text7" & CStr(I)).Text = ""
                End If
            End If
            If I <= 110 Then
                Me.Controls("Text8" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("Text8" & CStr(I)).Visible = False
                Me.Controls("Text8" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text8" & CStr(I)).Text = ""
                End If
            End If
            ' Option button captions are never cleared, even on first opening, and OptWord keeps
            ' its tab index.
            If I <= 5 Then
                Me.FramWord.Controls("OptWord" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramWord.Controls("OptWord" & CStr(I)).Visible = False
            End If
            If I <= 4 Then
                ' TabIndex is relative to the container that holds the button, so 0 places it only
                ' among its siblings in that frame.
                Me.FramDocKind.Controls("OptDocKind" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramDocKind.Controls("OptDocKind" & CStr(I)).Visible = False
                Me.FramDocKind.Controls("OptDocKind" & CStr(I)).TabIndex = 0
                ' OptDci0 to OptDci4 live in FramDci, and OptIndex0 to OptIndex4 live in
                ' FramIndex, so each group needs five buttons.
                Me.FramDci.Controls("OptDci" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramDci.Controls("OptDci" & CStr(I)).Visible = False
                Me.FramDci.Controls("OptDci" & CStr(I)).TabIndex = 0
                Me.FramIndex.Controls("OptIndex" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramIndex.Controls("OptIndex" & CStr(I)).Visible = False
                Me.FramIndex.Controls("OptIndex" & CStr(I)).TabIndex = 0
            End If
            If I <= 3 Then
                ' OptDes0 to OptDes3 must be direct children of FramDes.
                Me.FramDes.Controls("OptDes" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramDes.Controls("OptDes" & CStr(I)).Visible = False
                Me.FramDes.Controls("OptDes" & CStr(I)).TabIndex = 0
            End If
            If I <= 2 Then
                ' Three buttons each, index 0 to 2, are reset in FramPage, FramPrtKind and
                ' FramPiCsRec.
                Me.FramPage.Controls("OptPage" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramPage.Controls("OptPage" & CStr(I)).Visible = False
                Me.FramPage.Controls("OptPage" & CStr(I)).TabIndex = 0
                Me.FramPrtKind.Controls("OptPrtKind" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramPrtKind.Controls("OptPrtKind" & CStr(I)).Visible = False
                Me.FramPrtKind.Controls("OptPrtKind" & CStr(I)).TabIndex = 0
                ' The buttons in FramPiCsRec carry the prefix OptPSRec rather than their frame's
                ' name, so renaming either the frame or the buttons breaks this lookup.
                Me.FramPiCsRec.Controls("OptPSRec" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramPiCsRec.Controls("OptPSRec" & CStr(I)).Visible = False
                Me.FramPiCsRec.Controls("OptPSRec" & CStr(I)).TabIndex = 0
            End If
            ' These four groups are numbered from 1, so index 0 is skipped: OptBnd1 and OptBnd2,
            ' OptOmk1 and OptOmk2, and so on.
            If I > 0 And I <= 2 Then
                Me.FramBnd.Controls("OptBnd" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramBnd.Controls("OptBnd" & CStr(I)).Visible = False
                Me.FramBnd.Controls("OptBnd" & CStr(I)).TabIndex = 0
                Me.FramOmk.Controls("OptOmk" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramOmk.Controls("OptOmk" & CStr(I)).Visible = False
                Me.FramOmk.Controls("OptOmk" & CStr(I)).TabIndex = 0
                Me.FrameAcnt.Controls("OptAcnt" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FrameAcnt.Controls("OptAcnt" & CStr(I)).Visible = False
                Me.FrameAcnt.Controls("OptAcnt" & CStr(I)).TabIndex = 0
                Me.FrameStk.Controls("OptStk" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FrameStk.Controls("OptStk" & CStr(I)).Visible = False
                Me.FrameStk.Controls("OptStk" & CStr(I)).TabIndex = 0
            End If
            If I <= 1 Then
                ' At I = 0 and 1, this block resets two buttons in each of FramPaper, FramSign and
                ' FramVer.
                Me.FramPaper.Controls("OptPaper" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramPaper.Controls("OptPaper" & CStr(I)).Visible = False
                Me.FramPaper.Controls("OptPaper" & CStr(I)).TabIndex = 0
                Me.FramSign.Controls("OptSign" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramSign.Controls("OptSign" & CStr(I)).Visible = False
                Me.FramSign.Controls("OptSign" & CStr(I)).TabIndex = 0
                Me.FramVer.Controls("OptVer" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramVer.Controls("OptVer" & CStr(I)).Visible = False
                Me.FramVer.Controls("OptVer" & CStr(I)).TabIndex = 0
                ' CmdMea0 and CmdMea1 are looked up on the form itself, unlike the frame buttons
                ' in the same block.
                Me.Controls("CmdMea" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.Controls("CmdMea" & CStr(I)).Visible = False
                Me.Controls("CmdMea" & CStr(I)).TabIndex = 0
            End If
            If I <= 10 Then
                ' The department buttons run from OptDpt0 to OptDpt10, so FramDept holds eleven of
                ' them.
                Me.FramDept.Controls("OptDpt" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramDept.Controls("OptDpt" & CStr(I)).Visible = False
                Me.FramDept.Controls("OptDpt" & CStr(I)).TabIndex = 0
                ' OptItem runs only from 0 to 8, while the department group runs to 10.
                If I <= 8 Then
                    Me.FrameItemType.Controls("OptItem" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                    Me.FrameItemType.Controls("OptItem" & CStr(I)).Visible = False
                    Me.FrameItemType.Controls("OptItem" & CStr(I)).TabIndex = 0
                End If
            End If
            ' FramDocKind must hold OptDocKind0 through OptDocKind20, or the lookup fails as
            ' described above.
            If I <= 20 Then
                ' OptNbr0 to OptNbr20 are twenty-one buttons, and all must be direct children of
                ' FramNbr.
                Me.FramNbr.Controls("OptNbr" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                Me.FramNbr.Controls("OptNbr" & CStr(I)).TabIndex = 0
                Me.FramDocKind.Controls("OptDocKind" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Me.FramDocKind.Controls("OptDocKind" & CStr(I)).Visible = False
                Me.FramDocKind.Controls("OptDocKind" & CStr(I)).TabIndex = 0
            End If
        Next
        ' Hiding the panel hides its children on screen. Each child's own Visible was also set to
        ' False above, so showing Panel4 later still leaves them hidden until they are set one by
        ' one.
        Me.Panel4.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.Panel4.Visible = False
        ' Buttons and check boxes with fixed names get the same font, visibility and tab index
        ' reset. Their text is never cleared, because FormBgn is not checked for them.
        Me.CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ' The Font constructor does not fail on a missing family, because GDI+ substitutes a
        ' default font, so sizes still follow FontRate.
        Me.CmdPrt.Visible = False
        Me.CmdPrt.TabIndex = 0
        Me.CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdPrtA.Visible = False
        Me.CmdPrtA.TabIndex = 0
        Me.CmdDocKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdDocKind.Visible = False
        Me.CmdDocKind.TabIndex = 0
        Me.CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdSave.Visible = False
        Me.CmdSave.TabIndex = 0
        Me.CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdDo.Visible = False
        Me.CmdDo.TabIndex = 0
        Me.CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdEnd.Visible = False
        Me.CmdEnd.TabIndex = 0
        Me.CmdEsc.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdEsc.Visible = False
        Me.CmdEsc.TabIndex = 0
        Me.CmdHiLowRtn.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdHiLowRtn.Visible = False
        Me.CmdHiLowRtn.TabIndex = 0
        Me.CmdJalrinex.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdJalrinex.Visible = False
        Me.CmdJalrinex.TabIndex = 0
        Me.CmdPiOdr.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdPiOdr.Visible = False
        Me.CmdPiOdr.TabIndex = 0
        ' The remaining fixed-name controls are reached through their fields, so the container
        ' they sit in does not matter to these lines.
        Me.CmdToWord.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdToWord.Visible = False
        Me.CmdToWord.TabIndex = 0
        ' ChkToDbs and ChkToDes are check boxes whose Checked state is left alone. Only their
        ' font, visibility and tab index change.
        Me.ChkToDbs.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.ChkToDbs.Visible = False
        Me.ChkToDbs.TabIndex = 0
        Me.ChkToDes.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.ChkToDes.Visible = False
        Me.ChkToDes.TabIndex = 0
        Me.CmdPict.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdPict.Visible = False
        Me.CmdPict.TabIndex = 0
        Me.CmdItmCsRec.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdItmCsRec.Visible = False
        Me.CmdItmCsRec.TabIndex = 0
        Me.CmdPrtSend.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdPrtSend.Visible = False
        Me.CmdPrtSend.TabIndex = 0
        Me.CmdPrtMore.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdPrtMore.Visible = False
        Me.CmdPrtMore.TabIndex = 0
        ' The unnumbered CmdReturn gets the same reset as its numbered siblings from the loop.
        Me.CmdReturn.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdReturn.Visible = False
        Me.CmdReturn.TabIndex = 0
        ' CmdSameNo0 and CmdSameNo1 both end hidden, with the shared font and tab index 0.
        Me.CmdSameNo0.Visible = False
        Me.CmdSameNo0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdSameNo0.Visible = False
        Me.CmdSameNo0.TabIndex = 0
        Me.CmdSameNo1.Visible = False
        Me.CmdSameNo1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdSameNo1.Visible = False
        Me.CmdSameNo1.TabIndex = 0
        ' The three CmdAray buttons, 0 to 2, are reset by field rather than by name lookup.
        Me.CmdAray0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdAray0.Visible = False
        Me.CmdAray0.TabIndex = 0
        Me.CmdAray1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdAray1.Visible = False
        Me.CmdAray1.TabIndex = 0
        Me.CmdAray2.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdAray2.Visible = False
        Me.CmdAray2.TabIndex = 0
        ' Frames are hidden after their option buttons under the same rule: showing a frame by
        ' itself does not reveal the buttons inside it.
        Me.FramBnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramBnd.Visible = False
        Me.FramBnd.TabIndex = 0
        Me.FramDci.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramDci.Visible = False
        Me.FramDci.TabIndex = 0
        Me.FramDes.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramDes.Visible = False
        Me.FramDes.TabIndex = 0
        Me.FramKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramKind.Visible = False
        Me.FramKind.TabIndex = 0
        Me.FramNbr.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramNbr.Visible = False
        Me.FramNbr.TabIndex = 0
        Me.FramIndex.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramIndex.Visible = False
        Me.FramIndex.TabIndex = 0
        Me.FramOmk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramOmk.Visible = False
        Me.FramOmk.TabIndex = 0
        Me.FramPage.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramPage.Visible = False
        Me.FramPage.TabIndex = 0
        Me.FramPaper.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramPaper.Visible = False
        Me.FramPaper.TabIndex = 0
        Me.FramDocKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramDocKind.Visible = False
        Me.FramDocKind.TabIndex = 0
        Me.FramSign.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramSign.Visible = False
        Me.FramSign.TabIndex = 0
        Me.FrameAcnt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FrameAcnt.Visible = False
        Me.FrameAcnt.TabIndex = 0
        Me.FrameStk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FrameStk.Visible = False
        Me.FrameStk.TabIndex = 0
        Me.FramVer.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramVer.Visible = False
        Me.FramVer.TabIndex = 0
        ' A frame's Font passes only to children whose own Font has not been set. The option
        ' buttons inside were each given an explicit font in the loop, so this line does not
        ' change them.
        Me.FramWord.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramWord.Visible = False
        Me.FramWord.TabIndex = 0
        Me.FramPrtKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramPrtKind.Visible = False
        Me.FramPrtKind.TabIndex = 0
        Me.FramPiCsRec.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramPiCsRec.Visible = False
        Me.FramPiCsRec.TabIndex = 0
        Me.FramDept.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramDept.Visible = False
        Me.FramDept.TabIndex = 0
        ' FrameStdPk and its options OptStdPk and OptNoStd are reached through fields, so they
        ' need not be direct children of the form.
        Me.FrameStdPk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FrameStdPk.Visible = False
        Me.FrameStdPk.TabIndex = 0
        Me.OptStdPk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.OptStdPk.Visible = False
        Me.OptStdPk.TabIndex = 0
        Me.OptNoStd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.OptNoStd.Visible = False
        Me.OptNoStd.TabIndex = 0
        Me.FrameDelivery.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FrameDelivery.Visible = False
        Me.FrameDelivery.TabIndex = 0
        ' OptFcty and OptWhouse get the same field-based reset as the other fixed options.
        Me.OptFcty.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.OptFcty.Visible = False
        Me.OptFcty.TabIndex = 0
        Me.OptWhouse.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.OptWhouse.Visible = False
        Me.OptWhouse.TabIndex = 0
        Me.FrameItemType.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ' FrameItemType is hidden after its OptItem buttons were hidden in the loop, so showing
        ' the frame later still shows none of them.
        Me.FrameItemType.Visible = False
        Me.FrameItemType.TabIndex = 0
        Me.CmdItmCsRec.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdItmCsRec.Visible = False
        Me.CmdItmCsRec.TabIndex = 0
        Me.CmdItemType.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.CmdItemType.Visible = False
        Me.CmdItemType.TabIndex = 0
        ' Grids have no text or data cleared here. Only their visibility, tab index and font are
        ' touched.
        Me.DGd1.Visible = False
        Me.DGd1.TabIndex = 0
        Me.DGd1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ' DGd9 gets only its visibility and tab index set here, and DGd3 only its visibility and
        ' font. Their other settings stay as callers left them.
        Me.DGd9.Visible = False
        Me.DGd9.TabIndex = 0
        Me.DGd3.Visible = False
        Me.DGd3.Font = New System.Drawing.Font("細明體", FontRate * 9)

    End Sub

End Class
