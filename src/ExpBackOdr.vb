' Hides and resets a fixed set of controls on this form, and optionally blanks their text, so that
' other code can show only the ones it needs. ControlHide runs one index from 0 to 110 and builds
' each control name by appending that index to a fixed prefix. A separate If for each prefix caps
' that family at its highest index. After the loop it handles singly named buttons, check boxes,
' frames, option buttons and grids directly. The method reads two values declared outside it:
' FontRate scales every font, and FormBgn = "Y" decides whether text is also cleared.
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Leaves each control it handles with the same font, Visible = False and TabIndex = 0. Calling
    ''' it twice gives the same end state, apart from new Font objects. Because every TabIndex ends
    ''' at 0, any tab order a caller wants must be set after this call, on the controls it shows
    ''' again.
    ''' </summary>
    Public Sub ControlHide()
        '20200421-----------------------------------------------
        '<<Private >>==================================================
        Dim K As Integer
        ' The loop runs 111 times, from 0 through 110 inclusive. The upper bound matches the
        ' largest families (Label1, Text1, Text4, Label4, Text8). Every smaller family is skipped
        ' once K passes its own If bound.
        For K = 0 To 110
            ' The bound is inclusive and counts from 0, so K <= 20 covers 21 controls, "Cmd00"
            ' through "Cmd020". The name is plain string concatenation, so K = 5 gives "Cmd05" and
            ' K = 10 gives "Cmd010".
            If K <= 20 Then
                ' Controls.Item(String) returns Nothing when no direct child of the form has that
                ' name. The property set on the next part of the line would then throw, leaving
                ' earlier controls changed and later ones untouched. Every name this loop builds
                ' must therefore exist on the form. The size scales from a base of 9 points, so a
                ' FontRate of 1.5 gives 13.5 points.
                Controls.Item("Cmd0" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Cmd0" & K).Visible = False
                Controls.Item("Cmd0" & K).TabIndex = 0
                ' Text is cleared only when FormBgn is exactly "Y". In every other case the
                ' control is hidden but keeps its text, so that text is still there when it is
                ' shown again.
                If FormBgn = "Y" Then
                    Controls.Item("Cmd0" & K).Text = ""
                End If
            End If
            ' This family has the same 0 to 20 range as the one above and gets the same treatment.
            If K <= 20 Then
                Controls.Item("Cmd1" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Cmd1" & K).Visible = False
                Controls.Item("Cmd1" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Cmd1" & K).Text = ""
                End If
            End If
            ' Cmd2 buttons and LblNbr labels share the range 0 to 5. Each index handles one of
            ' each.
            If K <= 5 Then
                Controls.Item("Cmd2" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Cmd2" & K).Visible = False
                Controls.Item("Cmd2" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Cmd2" & K).Text = ""
                End If
                ' This block is still inside the K <= 5 guard, so LblNbr0 through LblNbr5 are
                ' handled exactly like the matching Cmd2 buttons.
                Controls.Item("LblNbr" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("LblNbr" & K).Visible = False
                Controls.Item("LblNbr" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("LblNbr" & K).Text = ""
                End If
            End If
            '=========================
            If K <= 10 Then
                ' The Cmd4 family covers indexes 0 to 10, eleven controls.
                Controls.Item("Cmd4" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Cmd4" & K).Visible = False
                Controls.Item("Cmd4" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Cmd4" & K).Text = ""
                End If
            End If
            '==========================
            If K <= 5 Then
                ' TxtNbr boxes have the same 0 to 5 range as LblNbr and are hidden in the same
                ' pass.
                Controls.Item("TxtNbr" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("TxtNbr" & K).Visible = False
                Controls.Item("TxtNbr" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("TxtNbr" & K).Text = ""
                End If
            End If
            '=======================
            If K <= 20 Then
                ' LblExp labels, 0 to 20, are the only loop family whose colour is also reset.
                Controls.Item("LblExp" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("LblExp" & K).Visible = False
                Controls.Item("LblExp" & K).TabIndex = 0
                ' The foreground colour is set to blue on every call, whatever FormBgn holds. A
                ' colour changed elsewhere is undone by the next call.
                Controls.Item("LblExp" & K).ForeColor = Color.Blue
                If FormBgn = "Y" Then
                    Controls.Item("LblExp" & K).Text = ""
                End If
            End If
            '==
            If K <= 3 Then
                ' CmdOdQtSt covers only indexes 0 to 3.
                Controls.Item("CmdOdQtSt" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("CmdOdQtSt" & K).Visible = False
                Controls.Item("CmdOdQtSt" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("CmdOdQtSt" & K).Text = ""
                End If
            End If
            '==20070815 SSCC檔案選擇
            If K <= 5 Then
                ' The CmdReturn family (0 to 5) is separate from the single button named CmdReturn
                ' after the loop. "CmdReturn" & 0 gives "CmdReturn0", not "CmdReturn".
                Controls.Item("CmdReturn" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("CmdReturn" & K).Visible = False
                Controls.Item("CmdReturn" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("CmdReturn" & K).Text = ""
                End If
            End If

            '=========================
            If K <= 110 Then
                ' This guard is always true inside the loop, so Label1 is handled for every index
                ' from 0 to 110.
                Controls.Item("Label1" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Label1" & K).Visible = False
                Controls.Item("Label1" & K).TabIndex = 0
                ' Label1 and Text1 are the only loop families whose TabStop is also turned off.
                ' They stay out of the tab order even after being shown, until something sets
                ' TabStop back.
                Controls.Item("Label1" & K).TabStop = False
                If FormBgn = "Y" Then
                    Controls.Item("Label1" & K).Text = ""
                End If
            End If
            If K <= 40 Then
                Controls.Item("Label3" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Label3" & K).Visible = False
                Controls.Item("Label3" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Label3" & K).Text = ""
                End If
            End If
            ' Text1 and Text4 share index range and guard. Their text is cleared together only
            ' when FormBgn is "Y".
            If K <= 110 Then
                Controls.Item("Text1" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text1" & K).Visible = False
                Controls.Item("Text1" & K).TabIndex = 0
                Controls.Item("Text1" & K).TabStop = False
                ' Unlike Text1, Text4 keeps its TabStop setting.
                Controls.Item("Text4" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text4" & K).Visible = False
                Controls.Item("Text4" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text1" & K).Text = ""
                    Controls.Item("Text4" & K).Text = ""
                End If
            End If
            ' Label4 runs over the full 0 to 110 range.
            If K <= 110 Then
                Controls.Item("Label4" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Label4" & K).Visible = False
                Controls.Item("Label4" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Label4" & K).Text = ""
                End If
            End If
            If K <= 10 Then
                Controls.Item("Label5" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Label5" & K).Visible = False
                Controls.Item("Label5" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Label5" & K).Text = ""
                End If
            End If
            ' Label2 and Text2 share the range 0 to 50. For example, K = 50 handles both
            ' "Label250" and "Text250", and K = 51 skips both.
            If K <= 50 Then
                Controls.Item("Label2" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Label2" & K).Visible = False
                Controls.Item("Label2" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Label2" & K).Text = ""
                End If
                ' Text2 is cleared separately from Label2, but under the same FormBgn test.
                Controls.Item("Text2" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text2" & K).Visible = False
                Controls.Item("Text2" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text2" & K).Text = ""
                End If
            End If
            If K <= 40 Then
                Controls.Item("Text3" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text3" & K).Visible = False
                Controls.Item("Text3" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text3" & K).Text = ""
                End If
            End If
            '--
            If K <= 20 Then
                Controls.Item("Text5" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text5" & K).Visible = False
                Controls.Item("Text5" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text5" & K).Text = ""
                End If
            End If
            ' The three Text families have different caps: Text5 up to 20, Text6 up to 25, Text7
            ' up to 30. At K = 28, only Text7 is processed.
            If K <= 25 Then
                Controls.Item("Text6" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text6" & K).Visible = False
                Controls.Item("Text6" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text6" & K).Text = ""
                End If
            End If
            If K <= 30 Then
                Controls.Item("Text7" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text7" & K).Visible = False
                Controls.Item("Text7" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text7" & K).Text = ""
                End If
            End If
            '--
            If K <= 110 Then
                ' Text8 covers the full range, like Label1, Text1, Text4 and Label4.
                Controls.Item("Text8" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("Text8" & K).Visible = False
                Controls.Item("Text8" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls.Item("Text8" & K).Text = ""
                End If
            End If
            '===
            If K <= 5 Then
                ' These option buttons sit inside frames, so the lookup goes through the frame's
                ' own Controls collection, because the form's indexer matches only its direct
                ' children. OptWord gets font and visibility only, so its TabIndex is left as it
                ' was.
                FramWord.Controls.Item("OptWord" & K).Font = New Font("細明體", FontRate * 9)
                FramWord.Controls.Item("OptWord" & K).Visible = False
            End If
            '--
            If K <= 4 Then
                ' OptDocKind 0 to 4 are handled here and again in the K <= 20 block below with the
                ' same values. The later block decides the final state, so a change made only here
                ' has no visible effect.
                FramDocKind.Controls.Item("OptDocKind" & K).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls.Item("OptDocKind" & K).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & K).TabIndex = 0
                FramDci.Controls.Item("OptDci" & K).Font = New Font("細明體", FontRate * 9)
                FramDci.Controls.Item("OptDci" & K).Visible = False
                FramDci.Controls.Item("OptDci" & K).TabIndex = 0
                FramIndex.Controls.Item("OptIndex" & K).Font = New Font("細明體", FontRate * 9)
                FramIndex.Controls.Item("OptIndex" & K).Visible = False
                FramIndex.Controls.Item("OptIndex" & K).TabIndex = 0
            End If
            ' OptDes covers 0 to 3.
            If K <= 3 Then
                FramDes.Controls.Item("OptDes" & K).Font = New Font("細明體", FontRate * 9)
                FramDes.Controls.Item("OptDes" & K).Visible = False
                FramDes.Controls.Item("OptDes" & K).TabIndex = 0
            End If
            If K <= 2 Then
                FramPage.Controls.Item("OptPage" & K).Font = New Font("細明體", FontRate * 9)
                FramPage.Controls.Item("OptPage" & K).Visible = False
                FramPage.Controls.Item("OptPage" & K).TabIndex = 0
                FramPrtKind.Controls.Item("OptPrtKind" & K).Font = New Font("細明體", FontRate * 9)
                FramPrtKind.Controls.Item("OptPrtKind" & K).Visible = False
                FramPrtKind.Controls.Item("OptPrtKind" & K).TabIndex = 0
                FramPiCsRec.Controls.Item("OptPSRec" & K).Font = New Font("細明體", FontRate * 9)
                FramPiCsRec.Controls.Item("OptPSRec" & K).Visible = False
                FramPiCsRec.Controls.Item("OptPSRec" & K).TabIndex = 0
            End If
            ' These four families start at 1, so K = 0 never looks up a name such as "OptBnd0".
            ' The test uses And rather than AndAlso, but both sides are plain comparisons, so this
            ' changes only evaluation, not the result.
            If K > 0 And K <= 2 Then
                FramBnd.Controls.Item("OptBnd" & K).Font = New Font("細明體", FontRate * 9)
                FramBnd.Controls.Item("OptBnd" & K).Visible = False
                FramBnd.Controls.Item("OptBnd" & K).TabIndex = 0
                FramOmk.Controls.Item("OptOmk" & K).Font = New Font("細明體", FontRate * 9)
                FramOmk.Controls.Item("OptOmk" & K).Visible = False
                FramOmk.Controls.Item("OptOmk" & K).TabIndex = 0
                FrameAcnt.Controls.Item("OptAcnt" & K).Font = New Font("細明體", FontRate * 9)
                FrameAcnt.Controls.Item("OptAcnt" & K).Visible = False
                FrameAcnt.Controls.Item("OptAcnt" & K).TabIndex = 0
                FrameStk.Controls.Item("OptStk" & K).Font = New Font("細明體", FontRate * 9)
                FrameStk.Controls.Item("OptStk" & K).Visible = False
                FrameStk.Controls.Item("OptStk" & K).TabIndex = 0
            End If
            ' OptPaper, OptSign and OptVer cover only 0 and 1, each inside its own frame.
            If K <= 1 Then
                FramPaper.Controls.Item("OptPaper" & K).Font = New Font("細明體", FontRate * 9)
                FramPaper.Controls.Item("OptPaper" & K).Visible = False
                FramPaper.Controls.Item("OptPaper" & K).TabIndex = 0
                FramSign.Controls.Item("OptSign" & K).Font = New Font("細明體", FontRate * 9)
                FramSign.Controls.Item("OptSign" & K).Visible = False
                FramSign.Controls.Item("OptSign" & K).TabIndex = 0
                FramVer.Controls.Item("OptVer" & K).Font = New Font("細明體", FontRate * 9)
                FramVer.Controls.Item("OptVer" & K).Visible = False
                FramVer.Controls.Item("OptVer" & K).TabIndex = 0
                ' CmdMea is looked up on the form itself, not in a frame, even though it shares
                ' this block with frame options.
                Controls.Item("CmdMea" & K).Font = New Font("細明體", FontRate * 9)
                Controls.Item("CmdMea" & K).Visible = False
                Controls.Item("CmdMea" & K).TabIndex = 0
            End If
            ''-09/15
            If K <= 10 Then
                ' FramDept options run 0 to 10. The nested guard below limits FrameItemType
                ' options to 0 to 8 within the same pass.
                FramDept.Controls.Item("OptDpt" & K).Font = New Font("細明體", FontRate * 9)
                FramDept.Controls.Item("OptDpt" & K).Visible = False
                FramDept.Controls.Item("OptDpt" & K).TabIndex = 0
                ''0333
                If K <= 8 Then
                    FrameItemType.Controls.Item("OptItem" & K).Font = New Font("細明體", FontRate * 9)
                    FrameItemType.Controls.Item("OptItem" & K).Visible = False
                    FrameItemType.Controls.Item("OptItem" & K).TabIndex = 0
                End If
            End If
            '''0212
            If K <= 20 Then
                ' OptNbr inside FramNbr covers 0 to 20.
                FramNbr.Controls.Item("OptNbr" & K).Font = New Font("細明體", FontRate * 9)
                FramNbr.Controls.Item("OptNbr" & K).Visible = False
                FramNbr.Controls.Item("OptNbr" & K).TabIndex = 0
                ' For indexes 0 to 4 this repeats the OptDocKind settings made above. Indexes 5 to
                ' 20 are handled only here.
                FramDocKind.Controls.Item("OptDocKind" & K).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls.Item("OptDocKind" & K).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & K).TabIndex = 0
            End If
        Next
        ' From here on, each control is named directly and handled once per call, outside the
        ' index loop.
        CmdPrt.Font = New Font("細明體", FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New Font("細明體", FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        '==================================================
        CmdSave.Font = New Font("細明體", FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New Font("細明體", FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Font("細明體", FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New Font("細明體", FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Font("細明體", FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New Font("細明體", FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0


        ' Visible is set before and after the font change. The final value is False either way.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New Font("細明體", FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        '==
        FramBnd.Font = New Font("細明體", FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New Font("細明體", FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New Font("細明體", FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New Font("細明體", FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New Font("細明體", FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0
        ' FramWord's own TabIndex is reset here, even though its OptWord children were not given
        ' one in the loop.
        FramWord.Font = New Font("細明體", FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        ''--09/15
        FramDept.Font = New Font("細明體", FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0
        '=
        FrameStdPk.Font = New Font("細明體", FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New Font("細明體", FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New Font("細明體", FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        '=========================
        '-0502
        FrameItemType.Font = New Font("細明體", FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        ' CmdItmCsRec already got these same values earlier in this method. Repeating them leaves
        ' the end state unchanged.
        CmdItmCsRec.Font = New Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        '=================================
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", FontRate * 9)
        ' DGd9 keeps whatever font it had before this call.
        DGd9.Visible = False
        DGd9.TabIndex = 0
        ' DGd3 keeps its existing TabIndex, because only visibility and font are set here.
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", FontRate * 9)
    End Sub

End Class
