' Puts the form into a blank, hidden state by walking its numbered control families and its singly
' named buttons, frames, option buttons and grids. One loop counter from 0 to 110 builds each
' control name by appending the number to a prefix. Each family has its own upper bound, so a
' prefix is only looked up for the indexes it covers. Every control touched gets a freshly built
' font scaled by ProSinMdl01.FontRate, is hidden, and in nearly all cases has TabIndex set to 0.
' Captions and text are blanked only when the shared flag FormBgn equals "Y", so the same routine
' can also just hide controls while leaving their text in place.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads ProSinMdl01.FontRate and FormBgn as they stand at call time and returns nothing; every
    ''' effect lands on the form's controls. Each name looked up must exist, because a missing key
    ''' yields no control and the next property access through RqControl then throws.
    ''' </summary>
    Public Sub ControlHide()
        ' Declared as the base Control so one variable can hold buttons, labels, text boxes and
        ' option buttons; only members common to every control, such as Font, Visible, TabIndex,
        ' AutoSize and ForeColor, are set through it.
        Dim RqControl As Control
        Dim J As Integer
        ' 110 is the largest index used by any family, so it sets the loop end; smaller families
        ' stop early through their own If guards while the loop keeps running for the larger ones.
        For J = 0 To 110
            If J <= 20 Then
                ' The name is the prefix joined with the decimal index, so J = 7 gives "Cmd07" and
                ' J = 20 gives "Cmd020". A string lookup on the form's Controls searches only the
                ' form's direct children, not controls nested inside frames.
                RqControl = Controls("Cmd0" & J)
                ' The size is 9 points times FontRate, so a FontRate of 1.2 gives a 10.8 point
                ' font. A new Font object is built for every control on every call rather than one
                ' being shared.
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                ' The text is cleared through a second lookup by the same name, which reaches the
                ' same control as RqControl. When FormBgn holds anything other than "Y", existing
                ' text stays as it was.
                If FormBgn = "Y" Then Controls("Cmd0" & J).Text = ""
            End If

            If J <= 20 Then
                ' Shares the 0 to 20 range with the first button family; J = 0 gives "Cmd10",
                ' which differs from "Cmd0" joined with 10, namely "Cmd010", so the two families
                ' never resolve to the same name.
                RqControl = Controls("Cmd1" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & J).Text = ""
            End If

            ' This family covers indexes 0 to 10 only, giving "Cmd20" through "Cmd210".
            If J <= 10 Then
                RqControl = Controls("Cmd2" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & J).Text = ""
            End If
            ' LblNbr and TxtNbr are paired by index from 0 to 5 and reset in the same pass, so
            ' each label and its text box are hidden together.
            If J <= 5 Then
                RqControl = Controls("LblNbr" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & J).Text = ""

                RqControl = Controls("TxtNbr" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & J).Text = ""
            End If

            If J <= 20 Then
                ' The LblExp family runs from 0 to 20. It is also given a blue foreground on every
                ' call, so any other color set on these labels is replaced here whatever the value
                ' of FormBgn.
                RqControl = Controls("LblExp" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl.ForeColor = Color.Blue
                If FormBgn = "Y" Then Controls("LblExp" & J).Text = ""
            End If
            If J <= 3 Then
                ' CmdOdQtSt covers indexes 0 to 3.
                RqControl = Controls("CmdOdQtSt" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & J).Text = ""
            End If
            If J <= 2 Then
                ' CmdChoose covers indexes 0 to 2.
                RqControl = Controls("CmdChoose" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdChoose" & J).Text = ""
            End If
            If J <= 5 Then
                ' CmdReturn0 through CmdReturn5 are separate controls from the button named plain
                ' CmdReturn, which is reset after the loop.
                RqControl = Controls("CmdReturn" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & J).Text = ""
            End If
            ' This guard holds on every pass of the loop, so the Label1 family is processed at all
            ' 111 indexes, from "Label10" to "Label1110".
            If J <= 110 Then
                RqControl = Controls("Label1" & J)
                ' With AutoSize off, the label keeps its assigned size instead of resizing to fit
                ' its text, which matters once text is written back into it.
                RqControl.AutoSize = False
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                ' Label1 and Text1 are the only families here whose TabStop is switched off
                ' explicitly; the others only get TabIndex 0.
                RqControl.TabStop = False
                If FormBgn = "Y" Then Controls("Label1" & J).Text = ""
            End If
            If J <= 40 Then
                RqControl = Controls("Label3" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & J).Text = ""
            End If
            If J <= 110 Then
                ' Text1 and Text4 share an index and are reset in one block. Text1 loses its tab
                ' stop, while Text4 keeps whatever TabStop setting it already had.
                RqControl = Controls("Text1" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl.TabStop = False
                RqControl = Controls("Text4" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                ' Both text boxes at this index are cleared together, and only on the FormBgn "Y"
                ' path.
                If FormBgn = "Y" Then
                    Controls("Text1" & J).Text = ""
                    Controls("Text4" & J).Text = ""
                End If
            End If
            If J <= 110 Then
                ' Label4, like Label1, Text1, Text4 and Text8, runs to the loop end at 110.
                RqControl = Controls("Label4" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Label4" & J).Text = ""
            End If
            If J <= 10 Then
                ' Label5 covers indexes 0 to 10.
                RqControl = Controls("Label5" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & J).Text = ""
            End If

            If J <= 50 Then
                ' Label2 and Text2 are paired over indexes 0 to 50. Each is blanked separately
                ' under the same flag test.
                RqControl = Controls("Label2" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Label2" & J).Text = ""
                RqControl = Controls("Text2" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & J).Text = ""
            End If
            If J <= 40 Then
                ' The Text3, Text5, Text6, Text7 and Text8 families run to 40, 20, 25, 40 and 110
                ' respectively, each starting at 0 and reset in the same way as the families
                ' above.
                RqControl = Controls("Text3" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & J).Text = ""
            End If
            If J <= 20 Then
                RqControl = Controls("Text5" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & J).Text = ""
            End If
            If J <= 25 Then
                RqControl = Controls("Text6" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & J).Text = ""
            End If
            If J <= 40 Then
                RqControl = Controls("Text7" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & J).Text = ""
            End If
            If J <= 110 Then
                RqControl = Controls("Text8" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & J).Text = ""
            End If
            If J <= 5 Then
                ' Option buttons sit inside frames, so they are looked up in the frame's own
                ' Controls collection; a lookup on the form would not reach them. OptWord0 through
                ' OptWord5 get only a font and are hidden; their TabIndex is left as it was. No
                ' option button text is cleared anywhere in this routine.
                RqControl = FramWord.Controls("OptWord" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
            End If
            If J <= 4 Then
                ' Indexes 0 to 4 cover OptDocKind, OptDci and OptIndex, each found inside its own
                ' frame.
                RqControl = FramDocKind.Controls("OptDocKind" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FramDci.Controls("OptDci" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FramIndex.Controls("OptIndex" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0

            End If
            If J <= 3 Then
                ' OptDes covers indexes 0 to 3 inside FramDes.
                RqControl = FramDes.Controls("OptDes" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
            End If
            If J <= 2 Then
                ' Indexes 0 to 2 cover OptPage, OptPrtKind and OptPSRec. The last of these lives
                ' in FramPiCsRec, so the frame name and the option prefix do not match.
                RqControl = FramPage.Controls("OptPage" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FramPrtKind.Controls("OptPrtKind" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FramPiCsRec.Controls("OptPSRec" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0

            End If
            If J > 0 And J <= 2 Then
                ' The J > 0 test starts these families at 1. Only OptBnd1 and OptBnd2 are looked
                ' up, and likewise index 1 and 2 of OptOmk, OptAcnt and OptStk; index 0 is never
                ' requested for them.
                RqControl = FramBnd.Controls("OptBnd" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0

                RqControl = FramOmk.Controls("OptOmk" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FrameAcnt.Controls("OptAcnt" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FrameStk.Controls("OptStk" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0


            End If
            If J <= 1 Then
                ' Indexes 0 and 1 cover OptPaper, OptSign and OptVer in their frames. CmdMea0 and
                ' CmdMea1, unlike the rest of this block, are direct children of the form and are
                ' looked up there.
                RqControl = FramPaper.Controls("OptPaper" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FramSign.Controls("OptSign" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = FramVer.Controls("OptVer" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                RqControl = Controls("CmdMea" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
            End If
            If J <= 10 Then
                ' OptDpt covers indexes 0 to 10 in FramDept. The nested guard narrows the same J
                ' to 0 through 8 for OptItem in FrameItemType, so indexes 9 and 10 touch only the
                ' department options.
                RqControl = FramDept.Controls("OptDpt" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                If J <= 8 Then
                    RqControl = FrameItemType.Controls("OptItem" & J)
                    RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                    RqControl.Visible = False
                    RqControl.TabIndex = 0
                End If
            End If
            If J <= 20 Then
                ' OptNbr covers indexes 0 to 20 in FramNbr.
                RqControl = FramNbr.Controls("OptNbr" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
                ' OptDocKind is handled here for 0 to 20, a range that contains the 0 to 4 handled
                ' earlier, so those first five receive their font and hidden state twice in a
                ' single call.
                RqControl = FramDocKind.Controls("OptDocKind" & J)
                RqControl.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                RqControl.Visible = False
                RqControl.TabIndex = 0
            End If
        Next
        ' After the loop, the singly named controls are reset with a font, hidden state and
        ' TabIndex 0. Unlike the indexed families, none of them has its text cleared, even when
        ' FormBgn is "Y".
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
        CmdReturn.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        ' CmdSameNo0 and CmdSameNo1 are each hidden once before the usual font, visibility and tab
        ' index steps, so they end in the same hidden state as the other buttons.
        CmdSameNo0.Visible = False

        CmdSameNo0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False

        CmdSameNo1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' Hiding a frame also hides every control inside it, on top of the per-option hiding done
        ' in the loop. This keeps the frame's options out of view for as long as the frame itself
        ' stays hidden.
        FramBnd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0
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
        FrameStdPk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' OptStdPk, OptNoStd, OptFcty and OptWhouse have fixed names instead of an index, so they
        ' are reached directly by field rather than through their frames FrameStdPk and
        ' FrameDelivery.
        OptStdPk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        FrameDelivery.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        FrameItemType.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids are reset with different sets of properties: DGd1 gets visibility, tab index
        ' and font, DGd9 keeps its current font, and DGd3 keeps its current TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
    End Sub

End Class
