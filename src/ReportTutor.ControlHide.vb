' Resets the report form to a blank, hidden starting layout: every numbered control family and
' every fixed button, frame and grid is given the same font face at 9 points times FontRate, made
' invisible, and mostly given TabIndex 0. One loop from 0 to 110 covers the numbered families, and
' each family has its own upper index, so a family is only touched while the counter is within its
' range. Controls are found by building names as strings, from the form's own collection or from
' the panel or frame that directly holds them. The caller's FormBgn flag decides whether texts and
' captions are also emptied, and FontRate sets the scale of every font created here.
Partial Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs through the numbered controls first and the named containers and buttons after them.
    ''' Every name it builds must exist in the collection it searches: ControlCollection's string
    ''' lookup returns Nothing for an unknown key, and the property set that follows would then
    ''' throw.
    ''' </summary>
    Sub ControlHide()
        ' Integer counter (the % type character) shared by all numbered families; its value is
        ' appended to a prefix to form each control name.
        Dim X1%
        ' 110 is the largest family bound below. Smaller families drop out through their own If
        ' tests, so one pass reaches every numbered control.
        For X1 = 0 To 110
            If X1 <= 10 Then
                ' Font size is 9 scaled by FontRate. For example, a FontRate of 1.5 gives 13.5
                ' points and a FontRate of 1 keeps 9. Names are not zero-padded, so this family
                ' runs Cmd00, Cmd01 … Cmd010.
                Me.Controls("Cmd0" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd0" & X1).Visible = False
                ' Every hidden control is set to TabIndex 0, so no tab position from an earlier
                ' layout is left in place. The Cmd0 family is also removed from tabbing with
                ' TabStop.
                Me.Controls("Cmd0" & X1).TabIndex = 0
                Me.Controls("Cmd0" & X1).TabStop = False
                ' Captions are emptied only when FormBgn is exactly "Y". With any other value the
                ' old text stays, and showing the control again brings back its previous caption.
                If FormBgn = "Y" Then Me.Controls("Cmd0" & X1).Text = ""
            End If
            ' Cmd1 covers indexes 0–20, so its names run Cmd10 through Cmd120.
            If X1 <= 20 Then
                Me.Controls("Cmd1" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd1" & X1).Visible = False
                Me.Controls("Cmd1" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd1" & X1).Text = ""
            End If
            ' Cmd2 and LblNbr share the bound 5 and are handled in one block. Cmd20–Cmd25 and
            ' LblNbr0–LblNbr5 must all exist.
            If X1 <= 5 Then
                Me.Controls("Cmd2" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd2" & X1).Visible = False
                Me.Controls("Cmd2" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd2" & X1).Text = ""
                Me.Controls("LblNbr" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("LblNbr" & X1).Visible = False
                Me.Controls("LblNbr" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("LblNbr" & X1).Text = ""
            End If
            ' TxtNbr uses the same 0–5 range as LblNbr above.
            If X1 <= 5 Then
                Me.Controls("TxtNbr" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("TxtNbr" & X1).Visible = False
                Me.Controls("TxtNbr" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("TxtNbr" & X1).Text = ""
            End If
            ' LblExp0–LblExp20 are also switched to a blue foreground while hidden, so they show
            ' in blue once they are made visible.
            If X1 <= 20 Then
                Me.Controls("LblExp" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("LblExp" & X1).Visible = False
                Me.Controls("LblExp" & X1).TabIndex = 0
                Me.Controls("LblExp" & X1).ForeColor = System.Drawing.Color.Blue
                If FormBgn = "Y" Then Me.Controls("LblExp" & X1).Text = ""
            End If
            ' CmdOdQtSt uses only indexes 0–3.
            If X1 <= 3 Then
                Me.Controls("CmdOdQtSt" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdOdQtSt" & X1).Visible = False
                Me.Controls("CmdOdQtSt" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & X1).Text = ""
            End If
            ' The numbered CmdReturn0–CmdReturn5 are separate from the single CmdReturn button
            ' handled after the loop.
            If X1 <= 5 Then
                Me.Controls("CmdReturn" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdReturn" & X1).Visible = False
                Me.Controls("CmdReturn" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdReturn" & X1).Text = ""
            End If
            ' This test is always true inside a loop that stops at 110, so Label1 is handled on
            ' every pass.
            If X1 <= 110 Then
                ' The prefix already ends in a digit, so the index is appended after it. X1 = 5
                ' gives "Label15" and X1 = 105 gives "Label1105", so the family spans Label10
                ' through Label1110.
                Me.Controls("Label1" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label1" & X1).Visible = False
                Me.Controls("Label1" & X1).TabIndex = 0
                ' Label1 has TabStop cleared as well as TabIndex, like Cmd0, Text1 and Text4.
                Me.Controls("Label1" & X1).TabStop = False
                If FormBgn = "Y" Then Me.Controls("Label1" & X1).Text = ""
            End If
            If X1 <= 40 Then
                Me.Controls("Label3" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label3" & X1).Visible = False
                Me.Controls("Label3" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label3" & X1).Text = ""
            End If
            ' Text1 on the form and Text4 inside Panel4 share one index, so they are reset in
            ' pairs from 0 to 110.
            If X1 <= 110 Then
                Me.Controls("Text1" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text1" & X1).Visible = False
                Me.Controls("Text1" & X1).TabIndex = 0
                Me.Controls("Text1" & X1).TabStop = False
                ' Text4 and Label4 are looked up through Panel4.Controls because a collection's
                ' string lookup searches only its direct children. The form's own collection would
                ' not find them.
                Panel4.Controls("Text4" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Panel4.Controls("Text4" & X1).Visible = False
                Panel4.Controls("Text4" & X1).TabIndex = 0
                Panel4.Controls("Text4" & X1).TabStop = False
                ' When FormBgn is "Y", each Text1/Text4 pair is emptied together.
                If FormBgn = "Y" Then
                    Me.Controls("Text1" & X1).Text = ""
                    Panel4.Controls("Text4" & X1).Text = ""
                End If
            End If
            ' Label4 also lives inside Panel4 and covers the full 0–110 range.
            If X1 <= 110 Then
                Panel4.Controls("Label4" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Panel4.Controls("Label4" & X1).Visible = False
                Panel4.Controls("Label4" & X1).TabIndex = 0
                If FormBgn = "Y" Then Panel4.Controls("Label4" & X1).Text = ""
            End If
            ' Label5 runs only from 0 to 10.
            If X1 <= 10 Then
                Me.Controls("Label5" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label5" & X1).Visible = False
                Me.Controls("Label5" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label5" & X1).Text = ""
            End If
            ' Label2 and Text2 share the bound 50. They are paired by index, and each has its own
            ' FormBgn clear.
            If X1 <= 50 Then
                Me.Controls("Label2" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label2" & X1).Visible = False
                Me.Controls("Label2" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label2" & X1).Text = ""
                Me.Controls("Text2" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text2" & X1).Visible = False
                Me.Controls("Text2" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text2" & X1).Text = ""
            End If
            ' Text3 covers 0–40, the same bound as Label3 above.
            If X1 <= 40 Then
                Me.Controls("Text3" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text3" & X1).Visible = False
                Me.Controls("Text3" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text3" & X1).Text = ""
            End If
            ' Text5, Text6 and Text7 have bounds of 20, 25 and 30 in turn. Text8 below spans the
            ' full 0–110 range.
            If X1 <= 20 Then
                Me.Controls("Text5" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text5" & X1).Visible = False
                Me.Controls("Text5" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text5" & X1).Text = ""
            End If
            If X1 <= 25 Then
                Me.Controls("Text6" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text6" & X1).Visible = False
                Me.Controls("Text6" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text6" & X1).Text = ""
            End If
            If X1 <= 30 Then
                Me.Controls("Text7" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text7" & X1).Visible = False
                Me.Controls("Text7" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text7" & X1).Text = ""
            End If
            If X1 <= 110 Then
                Me.Controls("Text8" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text8" & X1).Visible = False
                Me.Controls("Text8" & X1).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text8" & X1).Text = ""
            End If
            ' The literal 05 is just 5. OptWord0–OptWord5 live inside FramWord and only have their
            ' font and visibility reset; their TabIndex and text are left unchanged.
            If X1 <= 05 Then
                FramWord.Controls("OptWord" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & X1).Visible = False
            End If
            ' Option buttons are found in their own frames for the same direct-child reason as
            ' Panel4. The OptDocKind, OptDci and OptIndex sets each need indexes 0 through 4.
            If X1 <= 04 Then
                FramDocKind.Controls("OptDocKind" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & X1).Visible = False
                FramDocKind.Controls("OptDocKind" & X1).TabIndex = 0

                ' OptDci0–OptDci4 live inside FramDci.
                FramDci.Controls("OptDci" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & X1).Visible = False
                FramDci.Controls("OptDci" & X1).TabIndex = 0

                ' OptIndex0–OptIndex4 live inside FramIndex.
                FramIndex.Controls("OptIndex" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & X1).Visible = False
                FramIndex.Controls("OptIndex" & X1).TabIndex = 0
            End If
            ' FramDes holds OptDes0 through OptDes3.
            If X1 <= 03 Then
                FramDes.Controls("OptDes" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & X1).Visible = False
                FramDes.Controls("OptDes" & X1).TabIndex = 0
            End If
            ' FramPage, FramPrtKind and FramPiCsRec each hold option buttons numbered 0–2. The
            ' PiCsRec frame's buttons are named with the shorter OptPSRec prefix.
            If X1 <= 02 Then
                FramPage.Controls("OptPage" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & X1).Visible = False
                FramPage.Controls("OptPage" & X1).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & X1).Visible = False
                FramPrtKind.Controls("OptPrtKind" & X1).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & X1).Visible = False
                FramPiCsRec.Controls("OptPSRec" & X1).TabIndex = 0
            End If
            ' These four option sets start at 1. Index 0 is never looked up, so their frames only
            ' need the buttons numbered 1 and 2.
            If X1 > 0 And X1 <= 2 Then
                FramBnd.Controls("OptBnd" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & X1).Visible = False
                FramBnd.Controls("OptBnd" & X1).TabIndex = 0

                FramOmk.Controls("OptOmk" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & X1).Visible = False
                FramOmk.Controls("OptOmk" & X1).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & X1).Visible = False
                FrameAcnt.Controls("OptAcnt" & X1).TabIndex = 0

                FrameStk.Controls("OptStk" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & X1).Visible = False
                FrameStk.Controls("OptStk" & X1).TabIndex = 0

            End If
            ' Only indexes 0 and 1 are used for the paper, sign and version options and for the
            ' two CmdMea buttons.
            If X1 <= 1 Then
                FramPaper.Controls("OptPaper" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & X1).Visible = False
                FramPaper.Controls("OptPaper" & X1).TabIndex = 0

                FramSign.Controls("OptSign" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & X1).Visible = False
                FramSign.Controls("OptSign" & X1).TabIndex = 0

                FramVer.Controls("OptVer" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & X1).Visible = False
                FramVer.Controls("OptVer" & X1).TabIndex = 0


                ' CmdMea0 and CmdMea1 are looked up on the form itself, unlike the framed option
                ' buttons in the same block.
                Me.Controls("CmdMea" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdMea" & X1).Visible = False
                Me.Controls("CmdMea" & X1).TabIndex = 0
            End If
            ' FramDept holds OptDpt0 through OptDpt10.
            If X1 <= 10 Then
                FramDept.Controls("OptDpt" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & X1).Visible = False
                FramDept.Controls("OptDpt" & X1).TabIndex = 0
            End If
            ' FrameItemType holds OptItem0 through OptItem8.
            If X1 <= 8 Then
                FrameItemType.Controls("OptItem" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameItemType.Controls("OptItem" & X1).Visible = False
                FrameItemType.Controls("OptItem" & X1).TabIndex = 0
            End If
            ' OptNbr0–OptNbr20 live in FramNbr.
            If X1 <= 20 Then
                FramNbr.Controls("OptNbr" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & X1).Visible = False
                FramNbr.Controls("OptNbr" & X1).TabIndex = 0

                ' This lookup runs for indexes 0–20, so FramDocKind must contain OptDocKind0
                ' through OptDocKind20.
                FramDocKind.Controls("OptDocKind" & X1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & X1).Visible = False
                FramDocKind.Controls("OptDocKind" & X1).TabIndex = 0
            End If
        Next
        ' The panel is hidden after its children, whose Visible flags were already cleared in the
        ' loop. Showing Panel4 again therefore does not bring back any Text4 or Label4 on its own.
        Panel4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Panel4.Visible = False

        ' From here on, fixed buttons and check boxes get the same font, are hidden, and are set
        ' to TabIndex 0. Texts are not cleared here, whatever FormBgn holds.
        CmdPrt.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        ' This single CmdReturn button is separate from the numbered CmdReturn0–CmdReturn5 handled
        ' in the loop.
        CmdReturn.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        ' The three CmdAray buttons are listed one by one, not by building their names.
        CmdAray0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' The frames themselves are hidden after their option buttons. A frame that is shown again
        ' has no visible options until the buttons are shown one by one.
        FramBnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' FrameStdPk and its two options, OptStdPk and OptNoStd, are field references, not name
        ' lookups, so they are reset directly.
        FrameStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        ' OptFcty and OptWhouse are reset alongside FrameDelivery in the same way.
        FrameDelivery.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids get different treatment: DGd1 gets visibility, tab index and font.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' DGd9 only has its visibility and tab index reset. Its font is not touched.
        DGd9.Visible = False
        DGd9.TabIndex = 0

        ' DGd3 has its visibility and font reset, but its TabIndex is left as it was.
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * FontRate)

        ' CmdHelp is hidden but given a red-on-yellow style, so it stands out whenever it is shown
        ' again.
        CmdHelp.Visible = False
        CmdHelp.ForeColor = Color.Red
        CmdHelp.BackColor = Color.Yellow
        ' CmdHelp uses a different font face in bold, at the same size of 9 times FontRate. CSng
        ' converts that size to Single for the font constructor that takes a style.
        CmdHelp.Font = New System.Drawing.Font("標楷體", CSng(9 * FontRate), FontStyle.Bold)

        ' CmdNextStep keeps a hand cursor and a fixed prompt while hidden, so showing it needs no
        ' further setup.
        CmdNextStep.Visible = False
        CmdNextStep.Cursor = Cursors.Hand
        CmdNextStep.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' This prompt is assigned every time, even when FormBgn is not "Y". Any caption changed
        ' elsewhere is put back here.
        CmdNextStep.Text = "如看好了, 請點此1或2下到下一步"
        ' CmdNextPage is hidden before its cursor, font and prompt are set. Its prompt text is
        ' likewise restored on every call.
        CmdNextPage.Visible = False

        CmdNextPage.Cursor = Cursors.Hand
        CmdNextPage.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdNextPage.Text = "如看好了, 請點此到下一頁"
    End Sub
End Class
