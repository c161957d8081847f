' Puts the ExpStat form back into a blank, hidden state. It builds control names from a prefix and
' an index, and looks each one up either on the form itself or inside its frame. Every control it
' reaches gets a fresh 細明體 font sized FontRate times 9 points, is hidden, and has its TabIndex set
' to 0. Text is cleared only when FormBgn is "Y". After the numbered families, the same treatment
' goes to the individually named buttons, frames, grids, the combo box and the text boxes. Code
' that runs after this shows only the controls it needs.
Imports System.Data.OleDb
Imports ADODB


Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form
#Region "ControlHide"

    '控制項隱藏
    Public Sub ControlHide()


        '----------------隱藏所有按鈕----------
        Dim ICtrlLup As Integer = 0

        ' One counter drives every numbered family, running from 0 up to 120, which is the largest
        ' family limit (Text1). Each If below has its own upper bound, so a family is touched only
        ' while the counter is within its range, and the loop ends when the counter reaches 121.
        Do While ICtrlLup <= 120
            ' The control name is the prefix followed by the decimal index, with no padding: index
            ' 5 gives "Cmd05" and index 12 gives "Cmd012". The form must therefore have direct
            ' children named Cmd00 through Cmd020. The string indexer of Controls returns Nothing
            ' for a name it cannot find, so a missing member would make the property set fail.
            If ICtrlLup <= 20 Then
                ' Each assignment creates a new Font object. With FontRate 1.25, for example,
                ' CSng(1.25 * 9) gives 11.25 points.
                Me.Controls("Cmd0" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Cmd0" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Cmd0" & CStr(ICtrlLup)).TabIndex = 0
                ' Clearing depends on FormBgn. When it holds anything other than "Y", the existing
                ' captions and values are kept and the control is only hidden, so a repeat call
                ' does not wipe text that was already set.
                If FormBgn = "Y" Then Me.Controls("Cmd0" & CStr(ICtrlLup)).Text = ""
            End If
            ' The Cmd1 family uses the same 0 to 20 range, so the names run from Cmd10 to Cmd120.
            ' Because the index is appended directly, Cmd1 with index 0 and Cmd10 with no index
            ' would be the same name.
            If ICtrlLup <= 20 Then
                Me.Controls("Cmd1" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Cmd1" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Cmd1" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd1" & CStr(ICtrlLup)).Text = ""
            End If
            ' The Cmd2 and Cmd4 families stop at index 10, which means 11 controls each.
            If ICtrlLup <= 10 Then
                Me.Controls("Cmd2" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Cmd2" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Cmd2" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd2" & CStr(ICtrlLup)).Text = ""
            End If
            If ICtrlLup <= 10 Then
                Me.Controls("Cmd4" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Cmd4" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Cmd4" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd4" & CStr(ICtrlLup)).Text = ""
            End If
            ' LblNbr and TxtNbr are handled as a pair for indexes 0 to 5, so both sets of six
            ' controls must exist.
            If ICtrlLup <= 5 Then
                Me.Controls("LblNbr" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("LblNbr" & CStr(ICtrlLup)).Visible = False
                Me.Controls("LblNbr" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("LblNbr" & CStr(ICtrlLup)).Text = ""

                '如果改成90度新寫隱藏
                Me.Controls("TxtNbr" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("TxtNbr" & CStr(ICtrlLup)).Visible = False
                Me.Controls("TxtNbr" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("TxtNbr" & CStr(ICtrlLup)).Text = ""
            End If
            ' LblExp covers indexes 0 to 20.
            If ICtrlLup <= 20 Then
                Me.Controls("LblExp" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("LblExp" & CStr(ICtrlLup)).Visible = False
                Me.Controls("LblExp" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("LblExp" & CStr(ICtrlLup)).Text = ""
            End If

            ' Only CmdOdQtSt0 through CmdOdQtSt3 are reached here.
            If ICtrlLup <= 3 Then
                Me.Controls("CmdOdQtSt" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("CmdOdQtSt" & CStr(ICtrlLup)).Visible = False
                Me.Controls("CmdOdQtSt" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & CStr(ICtrlLup)).Text = ""
            End If

            ' The CmdChoose family has three members, indexes 0 to 2.
            If ICtrlLup <= 2 Then
                Me.Controls("CmdChoose" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("CmdChoose" & CStr(ICtrlLup)).Visible = False
                Me.Controls("CmdChoose" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdChoose" & CStr(ICtrlLup)).Text = ""
            End If
            ' CmdReturn0 through CmdReturn5 are processed here. The plain CmdReturn button is
            ' handled separately after the loop.
            If ICtrlLup <= 5 Then
                Me.Controls("CmdReturn" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("CmdReturn" & CStr(ICtrlLup)).Visible = False
                Me.Controls("CmdReturn" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdReturn" & CStr(ICtrlLup)).Text = ""
            End If

            ' Label1 reaches index 110, so the names run from Label10 through Label1110. Besides
            ' hiding, this family also has TabStop turned off so that the labels are skipped
            ' during tab navigation.
            If ICtrlLup <= 110 Then
                Me.Controls("Label1" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Label1" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Label1" & CStr(ICtrlLup)).TabIndex = 0
                '20070225 ADD
                Me.Controls("Label1" & CStr(ICtrlLup)).TabStop = False
                If FormBgn = "Y" Then Me.Controls("Label1" & CStr(ICtrlLup)).Text = ""
            End If
            ' Label3 stops at index 40.
            If ICtrlLup <= 40 Then
                Me.Controls("Label3" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Label3" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Label3" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label3" & CStr(ICtrlLup)).Text = ""
            End If
            ' Text1 is the only family that uses the full 0 to 120 range, and it is the reason the
            ' loop bound is 120. Like Label1, it also loses TabStop.
            If ICtrlLup <= 120 Then
                Me.Controls("Text1" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text1" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text1" & CStr(ICtrlLup)).TabIndex = 0
                '20070225 ADD
                Me.Controls("Text1" & CStr(ICtrlLup)).TabStop = False
                If FormBgn = "Y" Then Me.Controls("Text1" & CStr(ICtrlLup)).Text = ""
            End If
            ' Text4, Label4 and Text8 each run to index 110.
            If ICtrlLup <= 110 Then
                Me.Controls("Text4" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text4" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text4" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text4" & CStr(ICtrlLup)).Text = ""
            End If
            If ICtrlLup <= 110 Then
                Me.Controls("Label4" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Label4" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Label4" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label4" & CStr(ICtrlLup)).Text = ""
            End If

            ' Label5 covers indexes 0 to 10.
            If ICtrlLup <= 10 Then
                Me.Controls("Label5" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Label5" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Label5" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label5" & CStr(ICtrlLup)).Text = ""

            End If

            ' Label2 and Text2 are processed together for indexes 0 to 50, so both families must
            ' have 51 members.
            If ICtrlLup <= 50 Then
                Me.Controls("Label2" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Label2" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Label2" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label2" & CStr(ICtrlLup)).Text = ""
                Me.Controls("Text2" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text2" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text2" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text2" & CStr(ICtrlLup)).Text = ""
            End If
            ' Text3 and Text7 run to 40, Text5 to 20 and Text6 to 25. Each upper bound must match
            ' the highest-numbered control on the form.
            If ICtrlLup <= 40 Then
                Me.Controls("Text3" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text3" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text3" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text3" & CStr(ICtrlLup)).Text = ""
            End If
            If ICtrlLup <= 20 Then
                Me.Controls("Text5" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text5" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text5" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text5" & CStr(ICtrlLup)).Text = ""
            End If

            If ICtrlLup <= 25 Then
                Me.Controls("Text6" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text6" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text6" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text6" & CStr(ICtrlLup)).Text = ""
            End If

            If ICtrlLup <= 40 Then
                Me.Controls("Text7" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text7" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text7" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text7" & CStr(ICtrlLup)).Text = ""
            End If
            If ICtrlLup <= 110 Then
                Me.Controls("Text8" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("Text8" & CStr(ICtrlLup)).Visible = False
                Me.Controls("Text8" & CStr(ICtrlLup)).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text8" & CStr(ICtrlLup)).Text = ""
            End If

            ' The option buttons live inside their frames, so the lookup goes through the frame's
            ' own Controls collection; the form's collection lists only its direct children. The
            ' OptWord buttons get a font and are hidden, but their TabIndex is left unchanged.
            If ICtrlLup <= 5 Then
                Me.FramWord.Controls("OptWord" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramWord.Controls("OptWord" & CStr(ICtrlLup)).Visible = False
            End If

            ' OptDocKind is reached here for indexes 0 to 4 and again in the 0 to 20 block below,
            ' where it receives the same settings. The frame therefore has to contain OptDocKind0
            ' through OptDocKind20.
            If ICtrlLup <= 4 Then
                Me.FramDocKind.Controls("OptDocKind" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramDocKind.Controls("OptDocKind" & CStr(ICtrlLup)).Visible = False
                Me.FramDocKind.Controls("OptDocKind" & CStr(ICtrlLup)).TabIndex = 0
                ' OptDci and OptIndex share the 0 to 4 range, which means five buttons in each
                ' frame.
                Me.FramDci.Controls("OptDci" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramDci.Controls("OptDci" & CStr(ICtrlLup)).Visible = False
                Me.FramDci.Controls("OptDci" & CStr(ICtrlLup)).TabIndex = 0
                Me.FramIndex.Controls("OptIndex" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramIndex.Controls("OptIndex" & CStr(ICtrlLup)).Visible = False
                Me.FramIndex.Controls("OptIndex" & CStr(ICtrlLup)).TabIndex = 0
            End If
            ' OptDes covers indexes 0 to 3 inside FramDes.
            If ICtrlLup <= 3 Then
                Me.FramDes.Controls("OptDes" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramDes.Controls("OptDes" & CStr(ICtrlLup)).Visible = False
                Me.FramDes.Controls("OptDes" & CStr(ICtrlLup)).TabIndex = 0
            End If


            ' OptPage, OptPrtKind and OptPSRec each have indexes 0 to 2. OptPSRec is looked up
            ' inside the frame named FramPiCsRec.
            If ICtrlLup <= 2 Then
                Me.FramPage.Controls("OptPage" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramPage.Controls("OptPage" & CStr(ICtrlLup)).Visible = False
                Me.FramPage.Controls("OptPage" & CStr(ICtrlLup)).TabIndex = 0

                Me.FramPrtKind.Controls("OptPrtKind" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramPrtKind.Controls("OptPrtKind" & CStr(ICtrlLup)).Visible = False
                Me.FramPrtKind.Controls("OptPrtKind" & CStr(ICtrlLup)).TabIndex = 0
                Me.FramPiCsRec.Controls("OptPSRec" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramPiCsRec.Controls("OptPSRec" & CStr(ICtrlLup)).Visible = False
                Me.FramPiCsRec.Controls("OptPSRec" & CStr(ICtrlLup)).TabIndex = 0
            End If


            ' This group starts at 1, so only the names ending in 1 and 2 are looked up, such as
            ' OptBnd1 and OptBnd2; index 0 is never built for these four frames. And evaluates
            ' both comparisons, which is harmless here because they are plain integer tests.
            If ICtrlLup > 0 And ICtrlLup <= 2 Then
                Me.FramBnd.Controls("OptBnd" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramBnd.Controls("OptBnd" & CStr(ICtrlLup)).Visible = False
                Me.FramBnd.Controls("OptBnd" & CStr(ICtrlLup)).TabIndex = 0
                Me.FramOmk.Controls("OptOmk" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramOmk.Controls("OptOmk" & CStr(ICtrlLup)).Visible = False
                Me.FramOmk.Controls("OptOmk" & CStr(ICtrlLup)).TabIndex = 0
                Me.FrameAcnt.Controls("OptAcnt" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FrameAcnt.Controls("OptAcnt" & CStr(ICtrlLup)).Visible = False
                Me.FrameAcnt.Controls("OptAcnt" & CStr(ICtrlLup)).TabIndex = 0
                Me.FrameStk.Controls("OptStk" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FrameStk.Controls("OptStk" & CStr(ICtrlLup)).Visible = False
                Me.FrameStk.Controls("OptStk" & CStr(ICtrlLup)).TabIndex = 0
            End If


            ' Paper, sign, version and the CmdMea buttons each have exactly two members, indexes 0
            ' and 1.
            If ICtrlLup <= 1 Then
                Me.FramPaper.Controls("OptPaper" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramPaper.Controls("OptPaper" & CStr(ICtrlLup)).Visible = False
                Me.FramPaper.Controls("OptPaper" & CStr(ICtrlLup)).TabIndex = 0
                Me.FramSign.Controls("OptSign" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramSign.Controls("OptSign" & CStr(ICtrlLup)).Visible = False
                Me.FramSign.Controls("OptSign" & CStr(ICtrlLup)).TabIndex = 0

                Me.FramVer.Controls("OptVer" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramVer.Controls("OptVer" & CStr(ICtrlLup)).Visible = False
                Me.FramVer.Controls("OptVer" & CStr(ICtrlLup)).TabIndex = 0

                ' CmdMea0 and CmdMea1 are direct children of the form, unlike the option buttons
                ' next to them.
                Me.Controls("CmdMea" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.Controls("CmdMea" & CStr(ICtrlLup)).Visible = False
                Me.Controls("CmdMea" & CStr(ICtrlLup)).TabIndex = 0
            End If

            ' OptDpt runs from 0 to 10.
            If ICtrlLup <= 10 Then
                Me.FramDept.Controls("OptDpt" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramDept.Controls("OptDpt" & CStr(ICtrlLup)).Visible = False
                Me.FramDept.Controls("OptDpt" & CStr(ICtrlLup)).TabIndex = 0
                ' The nested test narrows OptItem to indexes 0 to 8, so FrameItemType needs nine
                ' buttons, two fewer than the department frame.
                If ICtrlLup <= 8 Then
                    Me.FrameItemType.Controls("OptItem" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                    Me.FrameItemType.Controls("OptItem" & CStr(ICtrlLup)).Visible = False
                    Me.FrameItemType.Controls("OptItem" & CStr(ICtrlLup)).TabIndex = 0
                End If
            End If
            ' OptNbr and the full OptDocKind range, 0 to 20, are handled here.
            If ICtrlLup <= 20 Then


                Me.FramNbr.Controls("OptNbr" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramNbr.Controls("OptNbr" & CStr(ICtrlLup)).Visible = False
                Me.FramNbr.Controls("OptNbr" & CStr(ICtrlLup)).TabIndex = 0
                Me.FramDocKind.Controls("OptDocKind" & CStr(ICtrlLup)).Font = New Font("細明體", CSng(FontRate * 9))
                Me.FramDocKind.Controls("OptDocKind" & CStr(ICtrlLup)).Visible = False
                Me.FramDocKind.Controls("OptDocKind" & CStr(ICtrlLup)).TabIndex = 0
            End If
            ' The step is 1, so every index inside each range is visited exactly once.
            ICtrlLup = ICtrlLup + 1
        Loop
        ' The buttons below are single named fields rather than numbered families, so they are
        ' handled one by one with the same font, visibility and TabIndex settings. Their text is
        ' not cleared, even when FormBgn is "Y".
        CmdPrt.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New Font("細明體", CSng(FontRate * 9))
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New Font("細明體", CSng(FontRate * 9))
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New Font("細明體", CSng(FontRate * 9))
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New Font("細明體", CSng(FontRate * 9))
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New Font("細明體", CSng(FontRate * 9))
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New Font("細明體", CSng(FontRate * 9))
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New Font("細明體", CSng(FontRate * 9))
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New Font("細明體", CSng(FontRate * 9))
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New Font("細明體", CSng(FontRate * 9))
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New Font("細明體", CSng(FontRate * 9))
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New Font("細明體", CSng(FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0


        CmdPrtSend.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0


        CmdPrtMore.Font = New Font("細明體", CSng(FontRate * 9))
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New Font("細明體", CSng(FontRate * 9))
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        ' CmdSameNo0 and CmdSameNo1 end up hidden like the rest. Only the final state matters,
        ' since no other code runs between these assignments.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", CSng(FontRate * 9))
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", CSng(FontRate * 9))
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        CmdAray0.Font = New Font("細明體", CSng(FontRate * 9))
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New Font("細明體", CSng(FontRate * 9))
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New Font("細明體", CSng(FontRate * 9))
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0


        ' A frame's Visible flag is separate from those of its children. Because the option
        ' buttons were hidden individually in the loop, making a frame visible again will not show
        ' its options; each button must be shown explicitly.
        FramBnd.Font = New Font("細明體", CSng(FontRate * 9))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New Font("細明體", CSng(FontRate * 9))
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New Font("細明體", CSng(FontRate * 9))
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New Font("細明體", CSng(FontRate * 9))
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New Font("細明體", CSng(FontRate * 9))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New Font("細明體", CSng(FontRate * 9))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New Font("細明體", CSng(FontRate * 9))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New Font("細明體", CSng(FontRate * 9))
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New Font("細明體", CSng(FontRate * 9))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New Font("細明體", CSng(FontRate * 9))
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New Font("細明體", CSng(FontRate * 9))
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New Font("細明體", CSng(FontRate * 9))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New Font("細明體", CSng(FontRate * 9))
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New Font("細明體", CSng(FontRate * 9))
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New Font("細明體", CSng(FontRate * 9))
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New Font("細明體", CSng(FontRate * 9))
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0


        FramPiCsRec.Font = New Font("細明體", CSng(FontRate * 9))
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New Font("細明體", CSng(FontRate * 9))
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' FrameStdPk, FrameDelivery and FrameItemType are reset together with their named option
        ' buttons, OptStdPk, OptNoStd, OptFcty and OptWhouse.
        FrameStdPk.Font = New Font("細明體", CSng(FontRate * 9))
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New Font("細明體", CSng(FontRate * 9))
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", CSng(FontRate * 9))
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New Font("細明體", CSng(FontRate * 9))
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", CSng(FontRate * 9))
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", CSng(FontRate * 9))
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New Font("細明體", CSng(FontRate * 9))
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        ' CmdItmCsRec already received these settings earlier in this method. Setting them again
        ' leaves the same hidden state.
        CmdItmCsRec.Font = New Font("細明體", CSng(FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", CSng(FontRate * 9))
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids are treated unevenly. DGd1 gets all three settings, DGd9 keeps its current
        ' font, and DGd3 keeps its current TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", CSng(FontRate * 9))
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", CSng(FontRate * 9))

        ' Combo1 is hidden with the usual font and TabIndex, and its contents are left untouched.
        Combo1.Font = New Font("細明體", CSng(FontRate * 9))
        Combo1.TabIndex = 0
        Combo1.Visible = False

        ' The entry boxes for customer and year are also given a fixed single border, so when they
        ' are shown again they appear with that border.
        TxtCstm.Font = New Font("細明體", CSng(FontRate * 9))
        TxtCstm.BorderStyle = BorderStyle.FixedSingle
        TxtCstm.TabIndex = 0
        TxtCstm.Visible = False

        TxtYear.Font = New Font("細明體", CSng(FontRate * 9))
        TxtYear.BorderStyle = BorderStyle.FixedSingle
        TxtYear.TabIndex = 0
        TxtYear.Visible = False

        ' TxtYear2 is reset the same way as TxtYear. Of all the controls in this method, only
        ' these three text boxes have their BorderStyle changed.
        TxtYear2.Font = New Font("細明體", CSng(FontRate * 9))
        TxtYear2.BorderStyle = BorderStyle.FixedSingle
        TxtYear2.TabIndex = 0
        TxtYear2.Visible = False

    End Sub
#End Region
End Class
