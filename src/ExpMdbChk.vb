' Puts the form into a blank, hidden starting state by resetting many numbered control families
' and a list of singly named buttons, frames, grids and text boxes. Numbered controls are found at
' run time by joining a prefix to a loop counter and looking the result up by name, so the
' designer's control names and the ranges in this routine must stay in step. Each control gets a
' font sized from the shared FontRate, is hidden and has its TabIndex set to 0. Captions and text
' are cleared only when FormBgn is "Y". Option buttons are reached through the Controls collection
' of their own frame, not the form's.
Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides and restyles every control this form manages and shows none of them again. After
    ''' calling this, code that displays a screen must set Visible back to True on each control it
    ''' needs.
    ''' </summary>
    Sub ControlHide()
        Dim I As Integer
        For I = 0 To 110
            If I <= 20 Then
                Controls("Cmd0" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Cmd0" & I).Visible = False
                Controls("Cmd0" & I).TabIndex = 0
                ' FormBgn works as a first-time flag. When it is "Y" captions are wiped; otherwise
                ' each control keeps its last text while hidden, so a later redisplay shows that
                ' text unchanged.
                If FormBgn = "Y" Then Controls("Cmd0" & I).Text = ""
            End If
            If I <= 20 Then
                Controls("Cmd1" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Cmd1" & I).Visible = False
                Controls("Cmd1" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If
            ' Cmd2 and Cmd4 cover only 0 to 10, eleven buttons each, with names up to "Cmd210" and
            ' "Cmd410".
            If I <= 10 Then
                Controls("Cmd2" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Cmd2" & I).Visible = False
                Controls("Cmd2" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & I).Text = ""
            End If
            If I <= 10 Then
                Controls("Cmd4" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Cmd4" & I).Visible = False
                Controls("Cmd4" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd4" & I).Text = ""
            End If
            ' LblNbr and TxtNbr share the 0 to 5 range and are handled as pairs. Each of the six
            ' labels needs a matching text box under the same number, or the lookup in the second
            ' half of the block fails.
            If I <= 5 Then
                Controls("LblNbr" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                ' Turning AutoSize off makes the label keep its current size instead of resizing
                ' to fit its text. Every label family in this loop gets the same setting.
                Controls("LblNbr" & I).AutoSize = False
                Controls("LblNbr" & I).Visible = False
                Controls("LblNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & I).Text = ""
                Controls("TxtNbr" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("TxtNbr" & I).Visible = False
                Controls("TxtNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & I).Text = ""
            End If
            If I <= 20 Then
                Controls("LblExp" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("LblExp" & I).AutoSize = False
                Controls("LblExp" & I).Visible = False
                Controls("LblExp" & I).TabIndex = 0
                ' LblExp is the only family whose text colour is forced here. It is set to blue on
                ' every call, whatever the value of FormBgn.
                Controls("LblExp" & I).ForeColor = Color.Blue
                If FormBgn = "Y" Then Controls("LblExp" & I).Text = ""
            End If
            ' CmdOdQtSt (0 to 3), CmdChoose (0 to 2) and CmdReturn (0 to 5) are small fixed sets.
            ' Adding a button to any of them means raising the bound here as well as adding the
            ' control.
            If I <= 3 Then
                Controls("CmdOdQtSt" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("CmdOdQtSt" & I).Visible = False
                Controls("CmdOdQtSt" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & I).Text = ""
            End If
            If I <= 2 Then
                Controls("CmdChoose" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("CmdChoose" & I).Visible = False
                Controls("CmdChoose" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdChoose" & I).Text = ""
            End If
            If I <= 5 Then
                Controls("CmdReturn" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("CmdReturn" & I).Visible = False
                Controls("CmdReturn" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & I).Text = ""
            End If
            If I <= 110 Then
                Controls("Label1" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Label1" & I).AutoSize = False
                Controls("Label1" & I).Visible = False
                Controls("Label1" & I).TabIndex = 0
                ' Label1 and Text1 are also taken out of the Tab key sequence. TabStop stays False
                ' after this routine, so making one of them visible again does not make it
                ' reachable by Tab unless TabStop is set back to True.
                Controls("Label1" & I).TabStop = False
                If FormBgn = "Y" Then Controls("Label1" & I).Text = ""
            End If
            If I <= 40 Then
                Controls("Label3" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Label3" & I).AutoSize = False
                Controls("Label3" & I).Visible = False
                Controls("Label3" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & I).Text = ""
            End If
            If I <= 110 Then
                Controls("Text1" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text1" & I).Visible = False
                Controls("Text1" & I).TabIndex = 0
                Controls("Text1" & I).TabStop = False
                ' Text4 is paired with Text1 under the same number but, unlike Text1, keeps its
                ' TabStop setting. Both texts are cleared together, and only on the first-time
                ' pass.
                Controls("Text4" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text4" & I).Visible = False
                Controls("Text4" & I).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text1" & I).Text = ""
                    Controls("Text4" & I).Text = ""
                End If
            End If
            ' Label4 and Text8 also span the full 0 to 110 range. Together with Label1, Text1 and
            ' Text4 they are the largest families the form must contain.
            If I <= 110 Then
                Controls("Label4" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Label4" & I).AutoSize = False
                Controls("Label4" & I).Visible = False
                Controls("Label4" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label4" & I).Text = ""
            End If
            If I <= 10 Then
                Controls("Label5" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Label5" & I).AutoSize = False
                Controls("Label5" & I).Visible = False
                Controls("Label5" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & I).Text = ""
            End If
            ' Label2 and Text2 are handled as pairs for 0 to 50, in the same way as the LblNbr and
            ' TxtNbr pairs, so both members of each number must exist.
            If I <= 50 Then
                Controls("Label2" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Label2" & I).AutoSize = False
                Controls("Label2" & I).Visible = False
                Controls("Label2" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label2" & I).Text = ""
                Controls("Text2" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text2" & I).Visible = False
                Controls("Text2" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & I).Text = ""
            End If
            ' Text3 and Text7 cover 0 to 40, Text5 covers 0 to 20 and Text6 covers 0 to 25. Each
            ' bound must match the highest-numbered control of that family on the form, since any
            ' number inside the range without a control stops the routine.
            If I <= 40 Then
                Controls("Text3" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text3" & I).Visible = False
                Controls("Text3" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & I).Text = ""
            End If
            If I <= 20 Then
                Controls("Text5" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text5" & I).Visible = False
                Controls("Text5" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Controls("Text6" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text6" & I).Visible = False
                Controls("Text6" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & I).Text = ""
            End If
            If I <= 40 Then
                Controls("Text7" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text7" & I).Visible = False
                Controls("Text7" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & I).Text = ""
            End If
            If I <= 110 Then
                Controls("Text8" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("Text8" & I).Visible = False
                Controls("Text8" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & I).Text = ""
            End If
            ' From here on, option buttons are looked up through their frame's own Controls
            ' collection because they are children of the frame, not of the form; the form's
            ' collection would return Nothing for them. OptWord gets only a font and a hidden
            ' state and keeps its TabIndex.
            If I <= 5 Then
                FramWord.Controls("OptWord" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramWord.Controls("OptWord" & I).Visible = False
            End If
            ' Each option is hidden one by one, not just through its frame. A child's Visible
            ' setting is kept apart from its parent's, so a frame that is shown again later still
            ' shows none of these options until code shows them individually.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
                FramDci.Controls("OptDci" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0
                FramIndex.Controls("OptIndex" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            If I <= 3 Then
                FramDes.Controls("OptDes" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            If I <= 2 Then
                FramPage.Controls("OptPage" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If
            ' OptBnd, OptOmk, OptAcnt and OptStk are handled from 1 here, so I = 0 is skipped and
            ' only numbers 1 and 2 are reset. That is two options in each of those four frames.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
                FrameStk.Controls("OptStk" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If
            ' Only I = 0 and 1 reach this block, so OptPaper, OptSign, OptVer and CmdMea are each
            ' two-member sets.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0
                FramSign.Controls("OptSign" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0
                FramVer.Controls("OptVer" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0
                ' CmdMea is found through the form's own Controls collection, like the numbered
                ' buttons at the top of the loop, unlike the frame options in the same block.
                Controls("CmdMea" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Controls("CmdMea" & I).Visible = False
                Controls("CmdMea" & I).TabIndex = 0
            End If
            ' OptDpt runs from 0 to 10. The nested check narrows OptItem to 0 to 8 in the same
            ' pass, which gives nine options under FrameItemType.
            If I <= 10 Then
                FramDept.Controls("OptDpt" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If
            ' OptNbr runs from 0 to 20. OptDocKind is reset here over 0 to 20, which includes the
            ' 0 to 4 already handled in the earlier block; applying the same settings twice leaves
            ' the same result.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next
        ' After the loop, controls with fixed names are reset one by one with the same font, a
        ' hidden state and a TabIndex of 0. None of them is checked against FormBgn, so their
        ' captions are never cleared here, even on the first-time pass.
        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        CmdReturn.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' The frames are hidden only after their numbered options. Hiding a frame also keeps
        ' everything inside it off screen, including any child this routine does not name.
        FramBnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0
        FrameStdPk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' OptStdPk, OptNoStd, OptFcty and OptWhouse are referenced directly by field name. Unlike
        ' the numbered options, they need no frame lookup and are reset wherever they sit.
        OptStdPk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        FrameDelivery.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        FrameItemType.Font = New System.Drawing.Font("細明體", FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids are treated differently. DGd1 gets all three settings, DGd9 keeps its font,
        ' and DGd3 keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ' Combo1 gets the same font, TabIndex and hidden state as the buttons. Its contents and
        ' selected item are left untouched.
        Combo1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Combo1.TabIndex = 0
        Combo1.Visible = False
        ' TxtCnty, TxtCstm and TxtFcty are only hidden and given a single-line border. Their font,
        ' tab order and text are left as they are, even when FormBgn is "Y".
        TxtCnty.Visible = False
        TxtCnty.BorderStyle = BorderStyle.FixedSingle
        TxtCstm.Visible = False
        TxtCstm.BorderStyle = BorderStyle.FixedSingle
        TxtFcty.Visible = False
        TxtFcty.BorderStyle = BorderStyle.FixedSingle
    End Sub
End Class
