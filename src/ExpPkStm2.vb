' ControlHide returns every control on the form to a hidden, blank state. First, one index loop
' walks each numbered family of controls, building each name as a prefix plus the index. It hides
' each control, gives it a new font of ProSinMdl01.FontRate times 9 points and sets its tab index
' to 0. When ProSinMdl01.FormBgn is "Y" it also clears the control's text. After the loop, the
' same treatment goes to the singly named buttons, check boxes, frames, option buttons and grids,
' which are reached through their fields instead of by name.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two passes. The numbered families are handled inside one shared loop, and the
    ''' individually declared controls follow it. Nothing is made visible here, so a control
    ''' reappears only if it is shown after this call.
    ''' </summary>
    Sub ControlHide()
        ' The bound of 110 matches the largest families (Label1, Text1, Text4, Label4 and Text8).
        ' Each If below caps its own family, so smaller families drop out early. At LinCnt = 30,
        ' for example, only the blocks bounded by 30, 40, 50 and 110 still run.
        For LinCnt As Integer = 0 To 110
            ' The index is appended to the prefix, so LinCnt 7 yields "Cmd07" and LinCnt 15 yields
            ' "Cmd015". The string indexer returns Nothing for a name it cannot find, so every
            ' name from "Cmd00" to "Cmd020" must exist directly on the form, or the .Font access
            ' throws NullReferenceException.
            If LinCnt <= 20 Then
                ' Each assignment creates a fresh Font. Its size is 9 scaled by FontRate, so a
                ' FontRate of 1.5 gives 13.5 points. A FontRate of zero or less makes the Font
                ' constructor throw ArgumentException.
                Me.Controls("Cmd0" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd0" & LinCnt).Visible = False
                ' Every control hidden here gets tab index 0. Where several share that index,
                ' Windows Forms orders them by z-order.
                Me.Controls("Cmd0" & LinCnt).TabIndex = 0
                ' Text is wiped only when FormBgn equals "Y". Any other value leaves the caption
                ' in place, so it shows again once the control is made visible.
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd0" & LinCnt).Text = ""
            End If

            ' "Cmd1" & 0 gives "Cmd10" and "Cmd1" & 20 gives "Cmd120". This family differs from
            ' the Cmd0 family only in the digit after "Cmd", and it covers the same 21 indexes.
            If LinCnt <= 20 Then
                Me.Controls("Cmd1" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd1" & LinCnt).Visible = False
                Me.Controls("Cmd1" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd1" & LinCnt).Text = ""
            End If

            ' Cmd2 buttons and LblNbr labels share indexes 0 to 5, six of each, and are reset
            ' together in one block.
            If LinCnt <= 5 Then
                Me.Controls("Cmd2" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd2" & LinCnt).Visible = False
                Me.Controls("Cmd2" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd2" & LinCnt).Text = ""

                Me.Controls("LblNbr" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("LblNbr" & LinCnt).Visible = False
                Me.Controls("LblNbr" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblNbr" & LinCnt).Text = ""
            End If

            ' Cmd4 covers indexes 0 to 10, eleven buttons.
            If LinCnt <= 10 Then
                Me.Controls("Cmd4" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd4" & LinCnt).Visible = False
                Me.Controls("Cmd4" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd4" & LinCnt).Text = ""
            End If

            ' TxtNbr runs over the same 0 to 5 range as LblNbr but is reset in its own block,
            ' after Cmd4.
            If LinCnt <= 5 Then
                Me.Controls("TxtNbr" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("TxtNbr" & LinCnt).Visible = False
                Me.Controls("TxtNbr" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("TxtNbr" & LinCnt).Text = ""
            End If

            If LinCnt <= 20 Then
                Me.Controls("LblExp" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("LblExp" & LinCnt).Visible = False
                Me.Controls("LblExp" & LinCnt).TabIndex = 0
                ' The LblExp labels are also recoloured blue on every call, so any other colour
                ' assigned to them elsewhere is undone here.
                Me.Controls("LblExp" & LinCnt).ForeColor = Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblExp" & LinCnt).Text = ""
            End If

            ' CmdOdQtSt covers indexes 0 to 3, four buttons.
            If LinCnt <= 3 Then
                Me.Controls("CmdOdQtSt" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("CmdOdQtSt" & LinCnt).Visible = False
                Me.Controls("CmdOdQtSt" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & LinCnt).Text = ""
            End If

            ' The names run from "CmdReturn0" to "CmdReturn5". These are separate from the
            ' unnumbered CmdReturn button hidden after the loop.
            If LinCnt <= 5 Then
                Me.Controls("CmdReturn" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("CmdReturn" & LinCnt).Visible = False
                Me.Controls("CmdReturn" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdReturn" & LinCnt).Text = ""
            End If

            ' This test is always true inside the loop, so all 111 Label1 controls are reset.
            If LinCnt <= 110 Then
                Me.Controls("Label1" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label1" & LinCnt).Visible = False
                Me.Controls("Label1" & LinCnt).TabIndex = 0
                ' Label1 controls also lose their tab stop, so Tab skips them even after they are
                ' shown again.
                Me.Controls("Label1" & LinCnt).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label1" & LinCnt).Text = ""
            End If

            If LinCnt <= 40 Then
                Me.Controls("Label3" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label3" & LinCnt).Visible = False
                Me.Controls("Label3" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label3" & LinCnt).Text = ""
            End If

            ' Text1 and Text4 share the full 0 to 110 range and are handled together.
            If LinCnt <= 110 Then
                Me.Controls("Text1" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text1" & LinCnt).Visible = False
                Me.Controls("Text1" & LinCnt).TabIndex = 0
                ' Only Text1 has its tab stop removed. Text4 keeps whatever TabStop it already
                ' had.
                Me.Controls("Text1" & LinCnt).TabStop = False

                Me.Controls("Text4" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text4" & LinCnt).Visible = False
                Me.Controls("Text4" & LinCnt).TabIndex = 0
                ' A single FormBgn check clears both texts at the same index together.
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text1" & LinCnt).Text = ""
                    Me.Controls("Text4" & LinCnt).Text = ""
                End If
            End If

            ' Label4 also spans all 111 indexes.
            If LinCnt <= 110 Then
                Me.Controls("Label4" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label4" & LinCnt).Visible = False
                Me.Controls("Label4" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label4" & LinCnt).Text = ""
            End If

            ' Label5 covers indexes 0 to 10.
            If LinCnt <= 10 Then
                Me.Controls("Label5" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label5" & LinCnt).Visible = False
                Me.Controls("Label5" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label5" & LinCnt).Text = ""
            End If

            ' Label2 and Text2 are paired over indexes 0 to 50, and each has its own text-clearing
            ' check.
            If LinCnt <= 50 Then
                Me.Controls("Label2" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label2" & LinCnt).Visible = False
                Me.Controls("Label2" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label2" & LinCnt).Text = ""

                Me.Controls("Text2" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text2" & LinCnt).Visible = False
                Me.Controls("Text2" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text2" & LinCnt).Text = ""
            End If

            ' Text3 covers indexes 0 to 40, the same range as Label3.
            If LinCnt <= 40 Then
                Me.Controls("Text3" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text3" & LinCnt).Visible = False
                Me.Controls("Text3" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text3" & LinCnt).Text = ""
            End If

            ' Text5 covers indexes 0 to 20.
            If LinCnt <= 20 Then
                Me.Controls("Text5" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text5" & LinCnt).Visible = False
                Me.Controls("Text5" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text5" & LinCnt).Text = ""
            End If

            ' Text6 covers indexes 0 to 25.
            If LinCnt <= 25 Then
                Me.Controls("Text6" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text6" & LinCnt).Visible = False
                Me.Controls("Text6" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text6" & LinCnt).Text = ""
            End If

            ' Text7 covers indexes 0 to 30.
            If LinCnt <= 30 Then
                Me.Controls("Text7" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text7" & LinCnt).Visible = False
                Me.Controls("Text7" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text7" & LinCnt).Text = ""
            End If

            ' Text8 spans all 111 indexes, like Text1, Text4 and Label4.
            If LinCnt <= 110 Then
                Me.Controls("Text8" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text8" & LinCnt).Visible = False
                Me.Controls("Text8" & LinCnt).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text8" & LinCnt).Text = ""
            End If

            ' Option buttons are looked up through their frame's Controls collection, because the
            ' string indexer searches only direct children. Searching Me.Controls would return
            ' Nothing for them. OptWord 0 to 5 get only a font and visibility, and keep their tab
            ' index and text.
            If LinCnt <= 5 Then
                FramWord.Controls("OptWord" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramWord.Controls("OptWord" & LinCnt).Visible = False
            End If

            ' OptDocKind, OptDci and OptIndex share indexes 0 to 4, each in its own frame. None of
            ' the option families has its text cleared.
            If LinCnt <= 4 Then
                FramDocKind.Controls("OptDocKind" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & LinCnt).Visible = False
                FramDocKind.Controls("OptDocKind" & LinCnt).TabIndex = 0

                FramDci.Controls("OptDci" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDci.Controls("OptDci" & LinCnt).Visible = False
                FramDci.Controls("OptDci" & LinCnt).TabIndex = 0

                FramIndex.Controls("OptIndex" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramIndex.Controls("OptIndex" & LinCnt).Visible = False
                FramIndex.Controls("OptIndex" & LinCnt).TabIndex = 0
            End If

            ' OptDes covers indexes 0 to 3 inside FramDes.
            If LinCnt <= 3 Then
                FramDes.Controls("OptDes" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDes.Controls("OptDes" & LinCnt).Visible = False
                FramDes.Controls("OptDes" & LinCnt).TabIndex = 0
            End If

            ' OptPage, OptPrtKind and OptPSRec cover indexes 0 to 2. OptPSRec is found in
            ' FramPiCsRec, whose name does not match the option prefix.
            If LinCnt <= 2 Then
                FramPage.Controls("OptPage" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPage.Controls("OptPage" & LinCnt).Visible = False
                FramPage.Controls("OptPage" & LinCnt).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & LinCnt).Visible = False
                FramPrtKind.Controls("OptPrtKind" & LinCnt).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & LinCnt).Visible = False
                FramPiCsRec.Controls("OptPSRec" & LinCnt).TabIndex = 0
            End If

            ' The extra LinCnt > 0 test skips index 0. Only the names ending in 1 and 2 are
            ' required, such as "OptBnd1" and "OptBnd2", in FramBnd, FramOmk, FrameAcnt and
            ' FrameStk.
            If LinCnt > 0 And LinCnt <= 2 Then
                FramBnd.Controls("OptBnd" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramBnd.Controls("OptBnd" & LinCnt).Visible = False
                FramBnd.Controls("OptBnd" & LinCnt).TabIndex = 0

                FramOmk.Controls("OptOmk" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramOmk.Controls("OptOmk" & LinCnt).Visible = False
                FramOmk.Controls("OptOmk" & LinCnt).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & LinCnt).Visible = False
                FrameAcnt.Controls("OptAcnt" & LinCnt).TabIndex = 0

                FrameStk.Controls("OptStk" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FrameStk.Controls("OptStk" & LinCnt).Visible = False
                FrameStk.Controls("OptStk" & LinCnt).TabIndex = 0
            End If

            ' Indexes 0 and 1 only. CmdMea sits directly on the form and is looked up through
            ' Me.Controls, unlike the option buttons beside it.
            If LinCnt <= 1 Then
                FramPaper.Controls("OptPaper" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPaper.Controls("OptPaper" & LinCnt).Visible = False
                FramPaper.Controls("OptPaper" & LinCnt).TabIndex = 0

                FramSign.Controls("OptSign" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramSign.Controls("OptSign" & LinCnt).Visible = False
                FramSign.Controls("OptSign" & LinCnt).TabIndex = 0

                FramVer.Controls("OptVer" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramVer.Controls("OptVer" & LinCnt).Visible = False
                FramVer.Controls("OptVer" & LinCnt).TabIndex = 0

                Me.Controls("CmdMea" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("CmdMea" & LinCnt).Visible = False
                Me.Controls("CmdMea" & LinCnt).TabIndex = 0
            End If

            ' OptDpt covers indexes 0 to 10 inside FramDept.
            If LinCnt <= 10 Then
                FramDept.Controls("OptDpt" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDept.Controls("OptDpt" & LinCnt).Visible = False
                FramDept.Controls("OptDpt" & LinCnt).TabIndex = 0

                ' The nested bound limits OptItem to indexes 0 to 8. It runs only while the outer
                ' bound of 10 also holds.
                If LinCnt <= 8 Then
                    FrameItemType.Controls("OptItem" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                    FrameItemType.Controls("OptItem" & LinCnt).Visible = False
                    FrameItemType.Controls("OptItem" & LinCnt).TabIndex = 0
                End If
            End If

            ' OptNbr covers indexes 0 to 20 inside FramNbr. The OptDocKind reset here reaches up
            ' to "OptDocKind20", so all of those names must exist in FramDocKind.
            If LinCnt <= 20 Then
                FramNbr.Controls("OptNbr" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramNbr.Controls("OptNbr" & LinCnt).Visible = False
                FramNbr.Controls("OptNbr" & LinCnt).TabIndex = 0

                FramDocKind.Controls("OptDocKind" & LinCnt).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & LinCnt).Visible = False
                FramDocKind.Controls("OptDocKind" & LinCnt).TabIndex = 0
            End If
        Next

        ' From here on, controls are reached through their own fields rather than by name. A
        ' missing one cannot come up at run time the way a name lookup can.
        CmdPrt.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        ' This is the unnumbered CmdReturn button, separate from CmdReturn0 to CmdReturn5 handled
        ' in the loop.
        CmdReturn.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        ' Like the others, the CmdSameNo0 and CmdSameNo1 buttons end hidden at tab index 0 with
        ' the scaled font.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        ' CmdAray0, CmdAray1 and CmdAray2 are three separate fields, not a numbered family reached
        ' by name.
        CmdAray0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Frames are hidden after their option buttons. Each child already has Visible set to
        ' False on its own, so showing a frame later does not reveal its options until each one is
        ' made visible too.
        FramBnd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        ' FramKind has no numbered family handled in the loop, so only the frame itself is reset.
        FramKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0


        FramOmk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' FrameStdPk, OptStdPk and OptNoStd are reset through their fields, with no name lookup.
        FrameStdPk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        OptStdPk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        ' FrameDelivery, OptFcty and OptWhouse are likewise reached through fields.
        FrameDelivery.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        ' FrameItemType is hidden here, after its OptItem buttons were reset by index in the loop.
        FrameItemType.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        ' CmdItemType gets the same hidden state, tab index 0 and scaled font.
        CmdItemType.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' DGd1 is the only grid to get all three changes: visibility, tab index and font.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)

        ' DGd9 changes only its visibility and tab index. Its font stays as it was.
        DGd9.Visible = False
        DGd9.TabIndex = 0

        ' DGd3 changes only its visibility and font. Its tab index stays as it was.
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)

    End Sub

End Class
