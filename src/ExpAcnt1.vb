' Puts the form's controls into a hidden baseline state. ControlHide walks one shared index from 0
' to 110. For each family of numbered controls whose range covers the current index, it builds the
' control's name from a prefix plus the index, looks the control up, gives it the common font,
' hides it and sets its tab index to 0. After the loop, the individually named buttons, check
' boxes, frames, option buttons and grids get the same treatment. Text is cleared only when
' ProSinMdl01.FormBgn is "Y", so one routine serves both a fresh start and a hide that keeps what
' the user typed.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control this touches ends up hidden with TabIndex 0, so any control meant to be seen
    ''' afterward has to be made visible again and given its tab order again. The steps run in
    ''' order, and a control that cannot be found stops the routine partway: the string indexer on
    ''' Controls returns Nothing for an unknown name, and reading .Font on Nothing raises
    ''' NullReferenceException.
    ''' </summary>
    Sub ControlHide()
        ' The single index that feeds every name lookup in the loop; each family below checks it
        ' against its own upper bound.
        Dim I As Integer
        ' The upper bound 110 matches the largest families (Label1, Text1, Text4, Label4, Text8).
        ' Smaller families are gated by their own If, so one pass covers them all without a
        ' separate loop per family.
        For I = 0 To 110
            If I <= 20 Then
                ' Str(7) returns " 7" with a leading blank for the sign, and Trim removes it, so
                ' the name is "Cmd0" & "7" = "Cmd07", and I = 12 gives "Cmd012". The size is
                ' FontRate times 9 points, so FontRate 1.2 gives 10.8; CSng is used because the
                ' Font constructor takes a Single.
                Controls("Cmd0" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Cmd0" & Trim(Str(I))).Visible = False
                Controls("Cmd0" & Trim(Str(I))).TabIndex = 0
                ' Only when FormBgn is "Y" is the caption wiped. With any other value the control
                ' is hidden but keeps its text, so a later show displays the old content.
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Cmd0" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 20 Then
                ' The "Cmd1" names never collide with the "Cmd0" names because the prefixes differ
                ' in their fourth character, e.g. I = 0 gives "Cmd10" here and "Cmd00" above, and
                ' I = 10 gives "Cmd110" here and "Cmd010" above.
                Controls("Cmd1" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Cmd1" & Trim(Str(I))).Visible = False
                Controls("Cmd1" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Cmd1" & Trim(Str(I))).Text = ""
                End If
            End If

            ' The Cmd2 family is shorter, indices 0 to 10 only.
            If I <= 10 Then
                Controls("Cmd2" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Cmd2" & Trim(Str(I))).Visible = False
                Controls("Cmd2" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Cmd2" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 5 Then
                ' LblNbr and TxtNbr come in pairs, one label and one text box per index from 0 to
                ' 5, and both are reset in the same pass.
                Controls("LblNbr" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("LblNbr" & Trim(Str(I))).Visible = False
                Controls("LblNbr" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("LblNbr" & Trim(Str(I))).Text = ""
                End If

                Controls("TxtNbr" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("TxtNbr" & Trim(Str(I))).Visible = False
                Controls("TxtNbr" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("TxtNbr" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 20 Then
                Controls("LblExp" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("LblExp" & Trim(Str(I))).Visible = False
                Controls("LblExp" & Trim(Str(I))).TabIndex = 0
                ' The foreground is forced back to blue on each call, so any color set elsewhere
                ' on these labels does not survive a call to this routine.
                Controls("LblExp" & Trim(Str(I))).ForeColor = System.Drawing.Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("LblExp" & Trim(Str(I))).Text = ""
                End If
            End If

            ' CmdOdQtSt covers indices 0 to 3 only.
            If I <= 3 Then
                Controls("CmdOdQtSt" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("CmdOdQtSt" & Trim(Str(I))).Visible = False
                Controls("CmdOdQtSt" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("CmdOdQtSt" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 2 Then
                ' CmdChoose covers indices 0 to 2 only.
                Controls("CmdChoose" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("CmdChoose" & Trim(Str(I))).Visible = False
                Controls("CmdChoose" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("CmdChoose" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 5 Then
                ' CmdReturn0 to CmdReturn5 form their own family, separate from the single
                ' CmdReturn button handled after the loop.
                Controls("CmdReturn" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("CmdReturn" & Trim(Str(I))).Visible = False
                Controls("CmdReturn" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("CmdReturn" & Trim(Str(I))).Text = ""
                End If
            End If

            ' Within the loop's 0 to 110 range this test always holds, so Label1 is reset on each
            ' of the 111 passes; the names run "Label10" up to "Label1110".
            If I <= 110 Then
                ' AutoSize is turned off so a label keeps its set width and height instead of
                ' resizing to fit its text, which matters when the text is cleared below.
                Controls("Label1" & Trim(Str(I))).AutoSize = False
                Controls("Label1" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Label1" & Trim(Str(I))).Visible = False
                Controls("Label1" & Trim(Str(I))).TabIndex = 0
                ' TabStop False keeps the Tab key from landing on these controls even after they
                ' are made visible again; nothing here sets it back to True.
                Controls("Label1" & Trim(Str(I))).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Label1" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 40 Then
                Controls("Label3" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Label3" & Trim(Str(I))).Visible = False
                Controls("Label3" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Label3" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 110 Then
                ' Text1 and Text4 share one index range, but only Text1 has TabStop turned off;
                ' Text4 keeps whatever TabStop it already had.
                Controls("Text1" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text1" & Trim(Str(I))).Visible = False
                Controls("Text1" & Trim(Str(I))).TabIndex = 0
                Controls("Text1" & Trim(Str(I))).TabStop = False
                Controls("Text4" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text4" & Trim(Str(I))).Visible = False
                Controls("Text4" & Trim(Str(I))).TabIndex = 0
                ' Both boxes of a pair are cleared together, so an index never keeps text in one
                ' and not the other on a fresh start.
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text1" & Trim(Str(I))).Text = ""
                    Controls("Text4" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 110 Then
                ' Label4 is another full 0 to 110 family, giving names from "Label40" to
                ' "Label4110".
                Controls("Label4" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Label4" & Trim(Str(I))).Visible = False
                Controls("Label4" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Label4" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 10 Then
                ' Label5 covers indices 0 to 10 only.
                Controls("Label5" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Label5" & Trim(Str(I))).Visible = False
                Controls("Label5" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Label5" & Trim(Str(I))).Text = ""
                End If
            End If

            ' Label2 and Text2 pair up over indices 0 to 50, each label with the text box of the
            ' same index.
            If I <= 50 Then
                Controls("Label2" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Label2" & Trim(Str(I))).Visible = False
                Controls("Label2" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Label2" & Trim(Str(I))).Text = ""
                End If

                Controls("Text2" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text2" & Trim(Str(I))).Visible = False
                Controls("Text2" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text2" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 40 Then
                ' Text3 and Text7 share the 0 to 40 range with Label3, Text5 stops at 20 and Text6
                ' at 25, so each family's bound is the highest index that must exist on the form.
                Controls("Text3" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text3" & Trim(Str(I))).Visible = False
                Controls("Text3" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text3" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 20 Then
                Controls("Text5" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text5" & Trim(Str(I))).Visible = False
                Controls("Text5" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text5" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 25 Then
                Controls("Text6" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text6" & Trim(Str(I))).Visible = False
                Controls("Text6" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text6" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 40 Then
                Controls("Text7" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text7" & Trim(Str(I))).Visible = False
                Controls("Text7" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text7" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 110 Then
                ' Text8 is the last full-range family; like the others it keeps its text unless
                ' FormBgn is "Y".
                Controls("Text8" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("Text8" & Trim(Str(I))).Visible = False
                Controls("Text8" & Trim(Str(I))).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text8" & Trim(Str(I))).Text = ""
                End If
            End If

            If I <= 5 Then
                ' The option buttons are looked up through their frame's Controls, not the form's,
                ' because the string indexer only searches a collection's direct children. This
                ' family gets font and visibility but no TabIndex change, and no option button
                ' text is cleared anywhere in the loop.
                FramWord.Controls("OptWord" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramWord.Controls("OptWord" & Trim(Str(I))).Visible = False
            End If

            ' OptDocKind, OptDci and OptIndex use indices 0 to 4, each inside its own frame.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDocKind.Controls("OptDocKind" & Trim(Str(I))).Visible = False
                FramDocKind.Controls("OptDocKind" & Trim(Str(I))).TabIndex = 0

                FramDci.Controls("OptDci" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDci.Controls("OptDci" & Trim(Str(I))).Visible = False
                FramDci.Controls("OptDci" & Trim(Str(I))).TabIndex = 0

                FramIndex.Controls("OptIndex" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramIndex.Controls("OptIndex" & Trim(Str(I))).Visible = False
                FramIndex.Controls("OptIndex" & Trim(Str(I))).TabIndex = 0
            End If

            If I <= 3 Then
                ' OptDes covers indices 0 to 3 inside FramDes.
                FramDes.Controls("OptDes" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDes.Controls("OptDes" & Trim(Str(I))).Visible = False
                FramDes.Controls("OptDes" & Trim(Str(I))).TabIndex = 0
            End If

            If I <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec use indices 0 to 2. OptPSRec sits in a frame
                ' whose name differs from its own prefix (FramPiCsRec).
                FramPage.Controls("OptPage" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPage.Controls("OptPage" & Trim(Str(I))).Visible = False
                FramPage.Controls("OptPage" & Trim(Str(I))).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPrtKind.Controls("OptPrtKind" & Trim(Str(I))).Visible = False
                FramPrtKind.Controls("OptPrtKind" & Trim(Str(I))).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPiCsRec.Controls("OptPSRec" & Trim(Str(I))).Visible = False
                FramPiCsRec.Controls("OptPSRec" & Trim(Str(I))).TabIndex = 0
            End If

            ' These four families start at 1, so only indices 1 and 2 are looked up, e.g.
            ' "OptBnd1" and "OptBnd2", and no name ending in 0 is requested. And evaluates both
            ' comparisons, which is harmless here because neither has side effects.
            If I > 0 And I <= 2 Then

                FramBnd.Controls("OptBnd" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramBnd.Controls("OptBnd" & Trim(Str(I))).Visible = False
                FramBnd.Controls("OptBnd" & Trim(Str(I))).TabIndex = 0

                FramOmk.Controls("OptOmk" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramOmk.Controls("OptOmk" & Trim(Str(I))).Visible = False
                FramOmk.Controls("OptOmk" & Trim(Str(I))).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FrameAcnt.Controls("OptAcnt" & Trim(Str(I))).Visible = False
                FrameAcnt.Controls("OptAcnt" & Trim(Str(I))).TabIndex = 0

                FrameStk.Controls("OptStk" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FrameStk.Controls("OptStk" & Trim(Str(I))).Visible = False
                FrameStk.Controls("OptStk" & Trim(Str(I))).TabIndex = 0

            End If

            ' Only indices 0 and 1 exist for these pairs. CmdMea is looked up on the form itself
            ' rather than inside a frame.
            If I <= 1 Then

                FramPaper.Controls("OptPaper" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPaper.Controls("OptPaper" & Trim(Str(I))).Visible = False
                FramPaper.Controls("OptPaper" & Trim(Str(I))).TabIndex = 0
                FramSign.Controls("OptSign" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramSign.Controls("OptSign" & Trim(Str(I))).Visible = False
                FramSign.Controls("OptSign" & Trim(Str(I))).TabIndex = 0
                FramVer.Controls("OptVer" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramVer.Controls("OptVer" & Trim(Str(I))).Visible = False
                FramVer.Controls("OptVer" & Trim(Str(I))).TabIndex = 0

                Controls("CmdMea" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Controls("CmdMea" & Trim(Str(I))).Visible = False
                Controls("CmdMea" & Trim(Str(I))).TabIndex = 0
            End If

            If I <= 10 Then
                ' OptDpt covers indices 0 to 10 inside FramDept.
                FramDept.Controls("OptDpt" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDept.Controls("OptDpt" & Trim(Str(I))).Visible = False
                FramDept.Controls("OptDpt" & Trim(Str(I))).TabIndex = 0

                ' The item-type buttons stop at 8, so for I = 9 and 10 only the department buttons
                ' are reset.
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                    FrameItemType.Controls("OptItem" & Trim(Str(I))).Visible = False
                    FrameItemType.Controls("OptItem" & Trim(Str(I))).TabIndex = 0

                End If
            End If

            If I <= 20 Then

                ' OptNbr covers 0 to 20. OptDocKind is covered again here for 0 to 20, so indices
                ' 0 to 4 receive the same settings twice in one pass and 5 to 20 are set only
                ' here.
                FramNbr.Controls("OptNbr" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramNbr.Controls("OptNbr" & Trim(Str(I))).Visible = False
                FramNbr.Controls("OptNbr" & Trim(Str(I))).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & Trim(Str(I))).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDocKind.Controls("OptDocKind" & Trim(Str(I))).Visible = False
                FramDocKind.Controls("OptDocKind" & Trim(Str(I))).TabIndex = 0
            End If
        Next I

        ' After the loop come the controls that are referenced directly by field name. None of
        ' these is checked against FormBgn, so their text is never cleared by this routine.
        CmdPrt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        ' Both same-number buttons get the common font, hidden state and tab index like the other
        ' single buttons.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        ' The three CmdAray buttons are listed one by one rather than looped, each receiving the
        ' same three settings.
        CmdAray0.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Hiding a frame also keeps its option buttons off screen, whatever their own Visible
        ' setting, because a child is only drawn when its container is visible.
        FramBnd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        ' FramDocKind is hidden here along with its OptDocKind buttons, which were already hidden
        ' inside the loop.
        FramDocKind.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' The standard-pack frame is hidden, then OptStdPk and OptNoStd are handled by their own
        ' field names.
        FrameStdPk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        OptStdPk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        ' The delivery frame is hidden, then OptFcty and OptWhouse are handled by their own field
        ' names.
        FrameDelivery.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        ' FrameItemType holds the OptItem buttons reset in the loop. Hiding it here keeps the
        ' whole group out of view until it is shown again.
        FrameItemType.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        ' CmdItemType gets the same font, hidden state and tab index as the other single buttons.
        CmdItemType.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids are hidden last. DGd1 gets the font, visibility and tab index; DGd9 is only
        ' hidden with tab index 0, and DGd3 is hidden and given the font.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
    End Sub
End Class
