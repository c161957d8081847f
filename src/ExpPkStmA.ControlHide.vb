' Returns the form to a blank, hidden baseline. Every control it touches is made invisible, gets
' tab index 0 and gets a 細明體 font of nine points times ProSinMdl01.FontRate. Many also have their
' text emptied when ProSinMdl01.FormBgn is "Y". One loop from 0 to 120 reaches the numbered
' control families by joining a fixed prefix to the loop counter, and each family is gated to its
' own highest index; option buttons that sit inside frames are found through that frame's own
' Controls collection. After the loop, the singly named buttons, frames, grids and the combo box
' get the same treatment, and both module values are read at each assignment, so they must already
' hold their intended values when this runs.
Partial Public Class ExpPkStmA
    Inherits Form

    ''' <summary>
    ''' The method never checks a control's current state, so anything it reaches ends up hidden
    ''' whatever it was before; any control that must be seen afterwards has to be made visible
    ''' again after this call.
    ''' </summary>
    Public Sub ControlHide()
        ' The bound 120 is the highest index of any family (Text1), and each If below narrows the
        ' range for its own family, so one pass covers them all. Names are plain string joins:
        ' with I = 7 the first family gives "Cmd07", and with I = 15 it gives "Cmd015".
        For I = 0 To 120
            If I <= 20 Then
                ' Me.Controls(name) searches only the form's direct children, matching the name
                ' without regard to case, and yields Nothing when no child has that name. Each
                ' name in a family's range must therefore exist at the top level, or the member
                ' access throws. The size is FontRate times nine, converted to Single: a FontRate
                ' of 1.2 gives 10.8 points, and 1 gives 9.
                Me.Controls("Cmd0" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Cmd0" & I).Visible = False
                Me.Controls("Cmd0" & I).TabIndex = 0
                ' Text is cleared only when FormBgn is exactly "Y"; for any other value the
                ' controls keep whatever caption or contents they already had, and only their
                ' font, visibility and tab index change.
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd0" & I).Text = ""
            End If
            If I <= 20 Then
                ' With I = 0 this family's name is "Cmd10", and with I = 20 it is "Cmd120". These
                ' cannot collide with the first family, whose names all keep the 0 after "Cmd",
                ' such as "Cmd010" for I = 10.
                Me.Controls("Cmd1" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Cmd1" & I).Visible = False
                Me.Controls("Cmd1" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd1" & I).Text = ""
            End If
            ' Cmd2 and Cmd4 run only from 0 to 10, eleven controls each; from I = 11 on, both
            ' blocks are skipped and those names are never looked up.
            If I <= 10 Then
                Me.Controls("Cmd2" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Cmd2" & I).Visible = False
                Me.Controls("Cmd2" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd2" & I).Text = ""
            End If
            If I <= 10 Then
                Me.Controls("Cmd4" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Cmd4" & I).Visible = False
                Me.Controls("Cmd4" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd4" & I).Text = ""
            End If
            ' LblNbr and TxtNbr share the range 0 to 5, so a label and the text box with the same
            ' index are reset in the same pass.
            If I <= 5 Then
                Me.Controls("LblNbr" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("LblNbr" & I).Visible = False
                Me.Controls("LblNbr" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblNbr" & I).Text = ""
                Me.Controls("TxtNbr" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("TxtNbr" & I).Visible = False
                Me.Controls("TxtNbr" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("TxtNbr" & I).Text = ""
            End If
            ' LblExp covers indices 0 to 20, the same span as the Cmd0 and Cmd1 buttons above.
            If I <= 20 Then
                Me.Controls("LblExp" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("LblExp" & I).Visible = False
                Me.Controls("LblExp" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblExp" & I).Text = ""
            End If
            ' CmdOdQtSt, CmdChoose and CmdReturn are small numbered button sets covering 0 to 3, 0
            ' to 2 and 0 to 5, that is four, three and six controls.
            If I <= 3 Then
                Me.Controls("CmdOdQtSt" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("CmdOdQtSt" & I).Visible = False
                Me.Controls("CmdOdQtSt" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & I).Text = ""
            End If
            If I <= 2 Then
                Me.Controls("CmdChoose" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("CmdChoose" & I).Visible = False
                Me.Controls("CmdChoose" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdChoose" & I).Text = ""
            End If
            If I <= 5 Then
                Me.Controls("CmdReturn" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("CmdReturn" & I).Visible = False
                Me.Controls("CmdReturn" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdReturn" & I).Text = ""
            End If
            ' The counter is appended, not added to the trailing digit: with I = 10 the name is
            ' "Label110", and with I = 110 it is "Label1110". This family therefore needs 111
            ' controls, from Label10 to Label1110.
            If I <= 110 Then
                Me.Controls("Label1" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Label1" & I).Visible = False
                Me.Controls("Label1" & I).TabIndex = 0
                ' Only the Label1 and Text1 families also have TabStop switched off, so any later
                ' code that shows them must also restore TabStop before the Tab key can move focus
                ' to them.
                Me.Controls("Label1" & I).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label1" & I).Text = ""
            End If
            If I <= 40 Then
                Me.Controls("Label3" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Label3" & I).Visible = False
                Me.Controls("Label3" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label3" & I).Text = ""
            End If
            ' The test I <= 120 always holds inside this loop, so Text1 is reset on every pass:
            ' 121 controls, from "Text10" for I = 0 to "Text1120" for I = 120.
            If I <= 120 Then
                Me.Controls("Text1" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text1" & I).Visible = False
                Me.Controls("Text1" & I).TabIndex = 0
                Me.Controls("Text1" & I).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text1" & I).Text = ""
            End If
            ' Text4, Label4 and Text8 share Label1's bound of 110, so each of these families needs
            ' 111 controls on the form.
            If I <= 110 Then
                Me.Controls("Text4" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text4" & I).Visible = False
                Me.Controls("Text4" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text4" & I).Text = ""
            End If
            If I <= 110 Then
                Me.Controls("Label4" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Label4" & I).Visible = False
                Me.Controls("Label4" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label4" & I).Text = ""
            End If
            ' Label5 stops at 10, giving eleven labels from Label50 to Label510.
            If I <= 10 Then
                Me.Controls("Label5" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Label5" & I).Visible = False
                Me.Controls("Label5" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label5" & I).Text = ""
            End If
            ' Label2 and Text2 are paired by index over 0 to 50, so each label is reset in the
            ' same pass as the text box with its number.
            If I <= 50 Then
                Me.Controls("Label2" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Label2" & I).Visible = False
                Me.Controls("Label2" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label2" & I).Text = ""
                Me.Controls("Text2" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text2" & I).Visible = False
                Me.Controls("Text2" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text2" & I).Text = ""
            End If
            If I <= 40 Then
                Me.Controls("Text3" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text3" & I).Visible = False
                Me.Controls("Text3" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text3" & I).Text = ""
            End If
            If I <= 20 Then
                Me.Controls("Text5" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text5" & I).Visible = False
                Me.Controls("Text5" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Me.Controls("Text6" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text6" & I).Visible = False
                Me.Controls("Text6" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text6" & I).Text = ""
            End If
            If I <= 40 Then
                Me.Controls("Text7" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text7" & I).Visible = False
                Me.Controls("Text7" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text7" & I).Text = ""
            End If
            If I <= 110 Then
                Me.Controls("Text8" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("Text8" & I).Visible = False
                Me.Controls("Text8" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text8" & I).Text = ""
            End If
            ' From here on, the option buttons are looked up through their frame's Controls
            ' collection, because the form's own collection does not search nested children.
            ' OptWord changes font and visibility only, and its tab index is left as it was.
            If I <= 5 Then
                FramWord.Controls("OptWord" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramWord.Controls("OptWord" & I).Visible = False
            End If
            ' OptDocKind, OptDci and OptIndex each cover 0 to 4 inside their own frames.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
                FramDci.Controls("OptDci" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0
                FramIndex.Controls("OptIndex" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            ' OptDes covers 0 to 3 inside FramDes.
            If I <= 3 Then
                FramDes.Controls("OptDes" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            ' OptPage, OptPrtKind and OptPSRec each cover indices 0 to 2 inside their respective
            ' frames.
            If I <= 2 Then
                FramPage.Controls("OptPage" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If
            ' The extra I > 0 test skips index 0, so only numbers 1 and 2 of OptBnd, OptOmk,
            ' OptAcnt and OptStk are touched, and no name ending in 0 is looked up for these
            ' families. And evaluates both comparisons, which does no harm here because neither
            ' has a side effect.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
                FrameStk.Controls("OptStk" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If
            ' Only indices 0 and 1 pass this test, covering two each of OptPaper, OptSign and
            ' OptVer inside their frames and the CmdMea pair.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0
                FramSign.Controls("OptSign" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0
                FramVer.Controls("OptVer" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0
                ' CmdMea is looked up through Me.Controls, unlike the frame option buttons beside
                ' it, so both CmdMea0 and CmdMea1 must be direct children of the form.
                Me.Controls("CmdMea" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Me.Controls("CmdMea" & I).Visible = False
                Me.Controls("CmdMea" & I).TabIndex = 0
            End If
            ' OptDpt runs from 0 to 10, while the nested test limits OptItem to 0 to 8. For I = 9
            ' and 10, only the department options are reset.
            If I <= 10 Then
                FramDept.Controls("OptDpt" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If
            ' OptNbr and OptDocKind take indices 0 to 20. Indices 0 to 4 of OptDocKind were
            ' already given these same values in the I <= 4 block, so only 5 to 20 are changed for
            ' the first time here.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next I
        ' After the loop, the individually named controls get the same font, hidden state and zero
        ' tab index, but none of them has its text cleared, so FormBgn no longer has any effect.
        CmdPrt.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        ' This plain CmdReturn is a separate control from CmdReturn0 to CmdReturn5, which the loop
        ' reaches by name.
        CmdReturn.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' The frames are hidden as well as their option buttons, and a hidden container also hides
        ' every child inside it. Showing one of the OptXxx buttons later therefore also needs its
        ' frame made visible.
        FramBnd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' FrameStdPk, OptStdPk and OptNoStd are reset by name rather than through the loop, as are
        ' FrameDelivery, OptFcty and OptWhouse below.
        FrameStdPk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        ' FrameItemType is hidden here after its OptItem buttons were reset in the loop, and
        ' CmdItmCsRec receives the same three values it was given earlier, so its end state does
        ' not change.
        FrameItemType.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids are not all treated alike: DGd1 gets all three settings, DGd9 keeps its
        ' current font, and DGd3 keeps its current tab index.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        ' Each assignment in this method sets one property of one control, so on success the end
        ' state does not depend on the order of steps. If a name lookup in the loop throws,
        ' however, every control after it, including these named ones, keeps its previous state.
        Combo1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        Combo1.TabIndex = 0
        Combo1.Visible = False
    End Sub
End Class
