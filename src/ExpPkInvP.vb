' Puts the form into a blank, hidden state. A single routine walks an index from 0 to 110 and
' builds control names from a prefix plus that index. For each name inside that prefix's own upper
' bound, it sets the font to 細明體 at 9 × FontRate points, hides the control and sets its TabIndex
' to 0. It then does the same for a fixed list of named buttons, frames, option buttons and grids.
' Option buttons are found through the Controls of the frame that holds them, and every other
' indexed name through the form's own Controls. Text is cleared only when FormBgn is "Y", so
' FormBgn and FontRate must be set before the call.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
#Region " Windows Form  Designer generated code "

    ''' <summary>
    ''' Each name is looked up by string key in a ControlCollection, which returns Nothing when no
    ''' control has that name, and the member access that follows then throws
    ''' NullReferenceException. So every prefix must have a control for each index in its range,
    ''' e.g. Label10 through Label1110. A name is the prefix and CStr(I) run together: for I = 7 the
    ''' Text1 and Text4 blocks reach Text17 and Text47, and the Cmd0 block reaches Cmd07.
    ''' </summary>
    Public Sub ControlHide()
        For I = 0 To 110
            If I <= 9 Then
                ' 9 * FontRate is the point size: a FontRate of 1.25 gives 11.25-point text. A new
                ' Font object is built for each control on every call.
                Controls("Cmd0" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd0" & CStr(I)).Visible = False
                Controls("Cmd0" & CStr(I)).TabIndex = 0
                ' Text is cleared only when FormBgn is exactly "Y". With any other value the
                ' hidden controls keep their text, so it is still there when they are shown again.
                If FormBgn = "Y" Then Controls("Cmd0" & CStr(I)).Text = ""
            End If
            ' Cmd1 plus the index gives Cmd10 to Cmd120. These differ from Cmd00 to Cmd09 above
            ' because the leading digit belongs to the prefix, not to the index.
            If I <= 20 Then
                Controls("Cmd1" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd1" & CStr(I)).Visible = False
                Controls("Cmd1" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & CStr(I)).Text = ""
            End If
            If I <= 5 Then
                Controls("Cmd2" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd2" & CStr(I)).Visible = False
                Controls("Cmd2" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & CStr(I)).Text = ""
                ' LblNbr0 to LblNbr5 share the 0 to 5 range with Cmd20 to Cmd25.
                Controls("LblNbr" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("LblNbr" & CStr(I)).Visible = False
                Controls("LblNbr" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & CStr(I)).Text = ""
            End If
            If I <= 5 Then
                ' Font, Visible, TabIndex and Text are members of Control, so they work through
                ' the name lookup. BorderStyle is not, so TxtNbr0 to TxtNbr5 get it through their
                ' own fields.
                TxtNbr0.BorderStyle = BorderStyle.FixedSingle
                TxtNbr1.BorderStyle = BorderStyle.FixedSingle
                TxtNbr2.BorderStyle = BorderStyle.FixedSingle
                TxtNbr3.BorderStyle = BorderStyle.FixedSingle
                TxtNbr4.BorderStyle = BorderStyle.FixedSingle
                TxtNbr5.BorderStyle = BorderStyle.FixedSingle
                Controls("TxtNbr" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("TxtNbr" & CStr(I)).Visible = False
                Controls("TxtNbr" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & CStr(I)).Text = ""
            End If
            If I <= 20 Then
                Controls("LblExp" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("LblExp" & CStr(I)).Visible = False
                Controls("LblExp" & CStr(I)).TabIndex = 0
                ' LblExp labels are set back to blue text each time they are hidden, so a colour
                ' change made while they were shown does not survive a call.
                Controls("LblExp" & CStr(I)).ForeColor = Color.Blue
                If FormBgn = "Y" Then Controls("LblExp" & CStr(I)).Text = ""
            End If
            If I <= 3 Then
                ' CmdOdQtSt covers only indexes 0 to 3.
                Controls("CmdOdQtSt" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("CmdOdQtSt" & CStr(I)).Visible = False
                Controls("CmdOdQtSt" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & CStr(I)).Text = ""
            End If
            If I <= 5 Then
                Controls("CmdReturn" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("CmdReturn" & CStr(I)).Visible = False
                Controls("CmdReturn" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & CStr(I)).Text = ""
            End If
            If I <= 110 Then
                Controls("Label1" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Label1" & CStr(I)).Visible = False
                Controls("Label1" & CStr(I)).TabIndex = 0
                ' Hiding and later showing a control does not restore TabStop. Code that shows
                ' Label1 or Text1 controls again must set TabStop itself if it wants them in the
                ' tab order.
                Controls("Label1" & CStr(I)).TabStop = False
                If FormBgn = "Y" Then Controls("Label1" & CStr(I)).Text = ""
            End If
            If I <= 40 Then
                ' Label3 runs from 0 to 40, the same range as Text3 further down.
                Controls("Label3" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Label3" & CStr(I)).Visible = False
                Controls("Label3" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & CStr(I)).Text = ""
            End If
            If I <= 110 Then
                Controls("Text1" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text1" & CStr(I)).Visible = False
                Controls("Text1" & CStr(I)).TabIndex = 0
                Controls("Text1" & CStr(I)).TabStop = False
                ' Text4 shares Text1's range of 0 to 110, but its TabStop is left unchanged.
                Controls("Text4" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text4" & CStr(I)).Visible = False
                Controls("Text4" & CStr(I)).TabIndex = 0
                ' In a single-line If, every statement after Then, including the one after the
                ' colon, runs only when the condition holds. So Text1 and Text4 are both cleared
                ' only when FormBgn is "Y".
                If FormBgn = "Y" Then Controls("Text1" & CStr(I)).Text = "" : Controls("Text4" & CStr(I)).Text = ""
            End If
            If I <= 110 Then
                Controls("Label4" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Label4" & CStr(I)).Visible = False
                Controls("Label4" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label4" & CStr(I)).Text = ""
            End If
            If I <= 10 Then
                Controls("Label5" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Label5" & CStr(I)).Visible = False
                Controls("Label5" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & CStr(I)).Text = ""
            End If
            If I <= 50 Then
                ' Label2 and Text2 are handled together in one block for indexes 0 to 50.
                Controls("Label2" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Label2" & CStr(I)).Visible = False
                Controls("Label2" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label2" & CStr(I)).Text = ""
                Controls("Text2" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text2" & CStr(I)).Visible = False
                Controls("Text2" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & CStr(I)).Text = ""
            End If
            If I <= 40 Then
                Controls("Text3" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text3" & CStr(I)).Visible = False
                Controls("Text3" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & CStr(I)).Text = ""
            End If
            If I <= 20 Then
                ' Text5, Text6 and Text7 stop at 20, 25 and 30, while Text8 below runs to 110.
                Controls("Text5" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text5" & CStr(I)).Visible = False
                Controls("Text5" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & CStr(I)).Text = ""
            End If
            If I <= 25 Then
                Controls("Text6" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text6" & CStr(I)).Visible = False
                Controls("Text6" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & CStr(I)).Text = ""
            End If
            If I <= 30 Then
                Controls("Text7" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text7" & CStr(I)).Visible = False
                Controls("Text7" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & CStr(I)).Text = ""
            End If
            If I <= 110 Then
                Controls("Text8" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("Text8" & CStr(I)).Visible = False
                Controls("Text8" & CStr(I)).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & CStr(I)).Text = ""
            End If
            If I <= 5 Then
                ' Option buttons sit inside their frames, so they are found through the frame's
                ' own Controls. The form's Controls holds only its direct children. OptWord
                ' buttons are hidden and given the font, but keep their TabIndex and text.
                FramWord.Controls("OptWord" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & CStr(I)).Visible = False
            End If
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & CStr(I)).Visible = False
                FramDocKind.Controls("OptDocKind" & CStr(I)).TabIndex = 0
                FramDci.Controls("OptDci" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & CStr(I)).Visible = False
                FramDci.Controls("OptDci" & CStr(I)).TabIndex = 0
                ' OptDci and OptIndex run from 0 to 4, like the OptDocKind entries beside them.
                FramIndex.Controls("OptIndex" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & CStr(I)).Visible = False
                FramIndex.Controls("OptIndex" & CStr(I)).TabIndex = 0
            End If
            If I <= 3 Then
                FramDes.Controls("OptDes" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & CStr(I)).Visible = False
                FramDes.Controls("OptDes" & CStr(I)).TabIndex = 0
            End If
            If I <= 2 Then
                FramPage.Controls("OptPage" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & CStr(I)).Visible = False
                FramPage.Controls("OptPage" & CStr(I)).TabIndex = 0
                ' OptRmk has only indexes 0 and 1, while OptPage, OptPrtKind and OptPSRec in the
                ' same block run from 0 to 2.
                If I <= 1 Then
                    FrameRmk.Controls("OptRmk" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                    FrameRmk.Controls("OptRmk" & CStr(I)).Visible = False
                    FrameRmk.Controls("OptRmk" & CStr(I)).TabIndex = 0
                End If
                FramPrtKind.Controls("OptPrtKind" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & CStr(I)).Visible = False
                FramPrtKind.Controls("OptPrtKind" & CStr(I)).TabIndex = 0
                ' The frame is FramPiCsRec, but its buttons use the prefix OptPSRec, so that
                ' prefix is what the lookup builds.
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).Visible = False
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).TabIndex = 0
            End If

            ' I > 0 skips index 0, so these four groups are touched only at indexes 1 and 2. A
            ' control named OptBnd0, OptOmk0, OptAcnt0 or OptStk0 would be left as it was.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & CStr(I)).Visible = False
                FramBnd.Controls("OptBnd" & CStr(I)).TabIndex = 0
                FramOmk.Controls("OptOmk" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & CStr(I)).Visible = False
                FramOmk.Controls("OptOmk" & CStr(I)).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & CStr(I)).Visible = False
                FrameAcnt.Controls("OptAcnt" & CStr(I)).TabIndex = 0
                FrameStk.Controls("OptStk" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & CStr(I)).Visible = False
                FrameStk.Controls("OptStk" & CStr(I)).TabIndex = 0
            End If
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & CStr(I)).Visible = False
                FramPaper.Controls("OptPaper" & CStr(I)).TabIndex = 0
                FramSign.Controls("OptSign" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & CStr(I)).Visible = False
                FramSign.Controls("OptSign" & CStr(I)).TabIndex = 0
                FramVer.Controls("OptVer" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & CStr(I)).Visible = False
                FramVer.Controls("OptVer" & CStr(I)).TabIndex = 0
                ' CmdMea0 and CmdMea1 are form-level buttons reached through the form's Controls;
                ' they are handled here because they share the 0 to 1 range.
                Controls("CmdMea" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                Controls("CmdMea" & CStr(I)).Visible = False
                Controls("CmdMea" & CStr(I)).TabIndex = 0

            End If
            If I <= 10 Then
                FramDept.Controls("OptDpt" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & CStr(I)).Visible = False
                FramDept.Controls("OptDpt" & CStr(I)).TabIndex = 0
                ' OptItem stops at 8, while OptDpt in the enclosing block runs to 10.
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                    FrameItemType.Controls("OptItem" & CStr(I)).Visible = False
                    FrameItemType.Controls("OptItem" & CStr(I)).TabIndex = 0
                End If
            End If
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                FramNbr.Controls("OptNbr" & CStr(I)).TabIndex = 0
                ' This block reaches index 20, so OptDocKind0 to OptDocKind20 must all exist
                ' inside FramDocKind.
                FramDocKind.Controls("OptDocKind" & CStr(I)).Font = New Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & CStr(I)).Visible = False
                FramDocKind.Controls("OptDocKind" & CStr(I)).TabIndex = 0
            End If
        Next I
        ' Controls with fixed names are handled once, after the loop, with the same font, hidden
        ' state and TabIndex 0. Their text is never cleared here, whatever FormBgn holds.
        CmdPrt.Font = New Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", 9 * FontRate)
        CmdDocKind.Visible = False
        ' With every TabIndex at 0, Windows Forms breaks ties by z-order. Any other tab sequence
        ' must come from code that assigns new TabIndex values after this call.
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New Font("細明體", 9 * FontRate)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", 9 * FontRate)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", 9 * FontRate)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New Font("細明體", 9 * FontRate)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Font("細明體", 9 * FontRate)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", 9 * FontRate)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", 9 * FontRate)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", 9 * FontRate)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New Font("細明體", 9 * FontRate)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", 9 * FontRate)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", 9 * FontRate)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Font("細明體", 9 * FontRate)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", 9 * FontRate)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        CmdReturn.Font = New Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", 9 * FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", 9 * FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' Hiding a frame also hides its children. Each option button inside was already hidden in
        ' the loop as well, so making a frame visible again shows none of its options until they
        ' are shown one by one.
        FramBnd.Font = New Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", 9 * FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", 9 * FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", 9 * FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", 9 * FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", 9 * FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", 9 * FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New Font("細明體", 9 * FontRate)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New Font("細明體", 9 * FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", 9 * FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", 9 * FontRate)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", 9 * FontRate)
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New Font("細明體", 9 * FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", 9 * FontRate)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", 9 * FontRate)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New Font("細明體", 9 * FontRate)
        FramDept.Visible = False
        FramDept.TabIndex = 0
        FrameStdPk.Font = New Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' OptStdPk, OptNoStd, OptFcty and OptWhouse are reached through their own fields rather
        ' than through a lookup on their frames.
        OptStdPk.Font = New Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        FrameDelivery.Font = New Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        FrameItemType.Font = New Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        FrameRmk.Font = New Font("細明體", 9 * FontRate)
        FrameRmk.Visible = False
        FrameRmk.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The last controls get only some of the settings: DGd9 keeps its font, DGd3 its TabIndex,
        ' PanelBar its font and TabIndex, and LabelBar its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", 9 * FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", 9 * FontRate)
        PanelBar.Visible = False
        LabelBar.Font = New Font("細明體", 9 * FontRate)
        LabelBar.Visible = False
    End Sub
#End Region
End Class
