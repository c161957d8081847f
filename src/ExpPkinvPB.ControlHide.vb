' Puts this form's controls into a common starting state in one sub. A counted loop builds control
' names from a prefix plus the loop index and reaches each one through the form's or a frame's
' Controls collection. A run of plain field references then handles the singly named buttons,
' check boxes, frames, grids and the progress bar. It reads two shared values from QuareTecMdl01,
' the font scale FontRate and the flag FormBgn, and changes nothing outside the form. Because it
' overwrites Visible and TabIndex, code that shows or orders controls has to run after it, and it
' can only run once the named controls exist.
Partial Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets every control on this screen to a hidden, scaled-font state so a later layout step
    ''' can show and order only what it needs. Captions are cleared only when QuareTecMdl01.FormBgn
    ''' is "Y", so later calls keep the text already on screen.
    ''' </summary>
    Public Sub ControlHide()
        ' Runs once for each index from 0 to 110, and each block below has its own upper bound, so
        ' a prefix is used only for the indices that block allows. At I = 7, for example, Cmd07,
        ' Cmd17, LblExp7, Label17, Label37, Text17, Text47, Label47, Label57, Label27, Text27,
        ' Text37, Text57, Text67, Text77, Text87, OptDpt7, OptItem7, OptNbr7 and OptDocKind7 are
        ' reset, while every block bounded at 5 or less is skipped.
        For I = 0 To 110
            ' Names are built by appending the index as text, so "Cmd0" & 3 gives Cmd03 and this
            ' block reaches Cmd00 through Cmd09.
            If I <= 9 Then
                ' The string indexer of Controls looks only at the form's direct children and
                ' returns Nothing when no child has the name, so each name in range must belong to
                ' a control placed directly on the form, or the property set throws a
                ' NullReferenceException. The size is FontRate times 9 points, so FontRate 1.25
                ' gives 11.25 points; a zero or negative FontRate makes the Font constructor
                ' throw.
                Controls("Cmd0" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd0" & I).Visible = False
                ' When several controls share a TabIndex, Windows Forms orders them by z-order
                ' instead, so the tab sequence stays undefined by design until later code assigns
                ' distinct values.
                Controls("Cmd0" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd0" & I).Text = ""
            End If

            ' Because the prefix ends in a digit, "Cmd1" & 12 gives Cmd112, so this block covers
            ' Cmd10 through Cmd120; these names never meet the Cmd0 set because the fourth
            ' character differs.
            If I <= 20 Then
                Controls("Cmd1" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd1" & I).Visible = False
                Controls("Cmd1" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If

            ' Cmd2 and LblNbr share one bound and cover indices 0 to 5 together, so widening the
            ' range of only one of them means splitting the block.
            If I <= 5 Then
                Controls("Cmd2" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd2" & I).Visible = False
                Controls("Cmd2" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd2" & I).Text = ""

                Controls("LblNbr" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("LblNbr" & I).Visible = False
                Controls("LblNbr" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("LblNbr" & I).Text = ""
            End If

            ' TxtNbr0 through TxtNbr5 use the same range as LblNbr above but sit in their own
            ' block.
            If I <= 5 Then
                Controls("TxtNbr" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("TxtNbr" & I).Visible = False
                Controls("TxtNbr" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("TxtNbr" & I).Text = ""
            End If

            If I <= 20 Then
                Controls("LblExp" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("LblExp" & I).Visible = False
                Controls("LblExp" & I).TabIndex = 0
                ' The colour is forced back to blue on every call, so a colour set on one of these
                ' labels elsewhere does not survive a reset.
                Controls("LblExp" & I).ForeColor = System.Drawing.Color.Blue
                If QuareTecMdl01.FormBgn = "Y" Then Controls("LblExp" & I).Text = ""
            End If

            ' Only indices 0 to 3 are looked up for CmdOdQtSt.
            If I <= 3 Then
                Controls("CmdOdQtSt" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdOdQtSt" & I).Visible = False
                Controls("CmdOdQtSt" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("CmdOdQtSt" & I).Text = ""
            End If

            ' CmdReturn0 to CmdReturn5 are found by name; the singly named CmdReturn button is a
            ' different control and is reset after the loop.
            If I <= 5 Then
                Controls("CmdReturn" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdReturn" & I).Visible = False
                Controls("CmdReturn" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("CmdReturn" & I).Text = ""
            End If

            ' This bound holds on every pass, so Label10 through Label1110 are all looked up and
            ' all 111 must exist on the form.
            If I <= 110 Then
                Controls("Label1" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label1" & I).Visible = False
                Controls("Label1" & I).TabIndex = 0
                ' Label1 and Text1 controls also lose TabStop here, and nothing in this sub sets
                ' it back, so the code that later shows them has to restore it if they should take
                ' focus by Tab.
                Controls("Label1" & I).TabStop = False
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label1" & I).Text = ""
            End If

            If I <= 40 Then
                ' Label3 and Text3 both stop at index 40, though they are reset in separate
                ' blocks.
                Controls("Label3" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label3" & I).Visible = False
                Controls("Label3" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label3" & I).Text = ""
            End If

            If I <= 110 Then
                Controls("Text1" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text1" & I).Visible = False
                Controls("Text1" & I).TabIndex = 0
                Controls("Text1" & I).TabStop = False

                ' Text4 shares the Text1 range, but its TabStop setting is left as it was.
                Controls("Text4" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text4" & I).Visible = False
                Controls("Text4" & I).TabIndex = 0

                ' In a single-line If, every colon-separated statement belongs to the Then part,
                ' so Text1 and Text4 are cleared together or not at all.
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text1" & I).Text = "" : Controls("Text4" & I).Text = ""
            End If

            If I <= 110 Then
                ' Label4 runs the full 0 to 110 range but, unlike Label1, keeps its TabStop
                ' setting.
                Controls("Label4" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label4" & I).Visible = False
                Controls("Label4" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label4" & I).Text = ""
            End If

            ' Label5 covers indices 0 to 10.
            If I <= 10 Then
                Controls("Label5" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label5" & I).Visible = False
                Controls("Label5" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label5" & I).Text = ""
            End If

            ' Label2 and Text2 are reset together for indices 0 to 50.
            If I <= 50 Then
                Controls("Label2" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label2" & I).Visible = False
                Controls("Label2" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label2" & I).Text = ""

                Controls("Text2" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text2" & I).Visible = False
                Controls("Text2" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text2" & I).Text = ""
            End If

            If I <= 40 Then
                Controls("Text3" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text3" & I).Visible = False
                Controls("Text3" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text3" & I).Text = ""
            End If

            If I <= 20 Then
                ' Text5, Text6 and Text7 stop at 20, 25 and 30, while Text8 below runs the full 0
                ' to 110.
                Controls("Text5" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text5" & I).Visible = False
                Controls("Text5" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text5" & I).Text = ""
            End If

            If I <= 25 Then
                Controls("Text6" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text6" & I).Visible = False
                Controls("Text6" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text6" & I).Text = ""
            End If

            If I <= 30 Then
                Controls("Text7" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text7" & I).Visible = False
                Controls("Text7" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text7" & I).Text = ""
            End If

            If I <= 110 Then
                Controls("Text8" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text8" & I).Visible = False
                Controls("Text8" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text8" & I).Text = ""
            End If

            If I <= 5 Then
                ' Option buttons sit inside frames, so they are reached through the frame's own
                ' Controls collection, which the form's collection does not search. OptWord gets
                ' only a font and visibility change, and its TabIndex is left as it was.
                FramWord.Controls("OptWord" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramWord.Controls("OptWord" & I).Visible = False
            End If

            ' In this block the same index walks three frames, FramDocKind, FramDci and FramIndex,
            ' for indices 0 to 4.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                ' Each option is hidden as well as its frame, so showing the frame later reveals
                ' none of its options until each one is made visible too.
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0

                FramDci.Controls("OptDci" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0

                FramIndex.Controls("OptIndex" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If

            If I <= 3 Then
                ' OptDes0 to OptDes3 inside FramDes.
                FramDes.Controls("OptDes" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If

            ' Indices 0 to 2 for OptPage, OptPrtKind and OptPSRec; OptPSRec lives in FramPiCsRec
            ' even though its prefix differs from the frame's name.
            If I <= 2 Then
                FramPage.Controls("OptPage" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If

            ' The lower test starts this block at 1, so only OptBnd1, OptBnd2, OptOmk1, OptOmk2,
            ' OptAcnt1, OptAcnt2, OptStk1 and OptStk2 are reset, and no index-0 name is ever
            ' looked up in these four frames.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0

                FramOmk.Controls("OptOmk" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0

                FrameStk.Controls("OptStk" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If

            ' Indices 0 and 1 only. CmdMea0 and CmdMea1 are looked up on the form itself, unlike
            ' the frame options beside them.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0

                FramSign.Controls("OptSign" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0

                FramVer.Controls("OptVer" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0

                Controls("CmdMea" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdMea" & I).Visible = False
                Controls("CmdMea" & I).TabIndex = 0
            End If

            If I <= 10 Then
                FramDept.Controls("OptDpt" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0

                ' OptItem stops at 8 while OptDpt runs to 10, so at I = 9 and I = 10 only OptDpt9
                ' and OptDpt10 are reset.
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If

            ' OptNbr0 through OptNbr20 are reached in FramNbr, and OptDocKind up to index 20 in
            ' FramDocKind.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0

                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next I

        ' The controls from here on have names without an index, so each is reset once after the
        ' loop, through its field.
        CmdPrt.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ' Check boxes get the same font, hiding and tab reset as the buttons; their Checked state
        ' is not touched here.
        ChkToDbs.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0


        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        ' CmdAray0 to CmdAray2 carry indices in their names but are written out as fields rather
        ' than reached through the loop.
        CmdAray0.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' From here the frames whose options the loop reset are hidden as a whole, along with
        ' FramKind, which has no indexed children in this sub.
        FramBnd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' OptStdPk, OptNoStd, OptFcty and OptWhouse have fixed names and are referenced as fields,
        ' so no frame lookup is needed for them.
        FrameStdPk.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        OptStdPk.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdItemType.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0


        ' The grids are handled individually: DGd1 is hidden, given TabIndex 0 and rescaled; DGd9
        ' is hidden and given TabIndex 0 but keeps its current font; DGd3 is hidden and rescaled
        ' but keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)

        ' PanelBar is only hidden; its font and TabIndex stay as they are.
        PanelBar.Visible = False

        ' LabelBar is rescaled and hidden, but its TabIndex is not reset.
        LabelBar.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
        LabelBar.Visible = False
    End Sub
End Class
