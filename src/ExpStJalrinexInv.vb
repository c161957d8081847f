' Hides and restyles nearly every control on the form in one pass. Each control it touches gets a
' new font of 9 points times FontRate, is made invisible and gets TabIndex 0. When FormBgn is "Y",
' its Text is also cleared. Numbered families are found by joining a name prefix to the index of a
' single loop from 0 to 110, and each family has its own upper bound. Option buttons are looked up
' through their frame's Controls collection, while the other families go through the form's own
' collection. After the loop, individually named buttons, check boxes, frames, option buttons and
' grids get the same treatment.
Imports ADODB

Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works on a single shared loop index, so one pass covers families of different sizes, each
    ''' family guarded by its own bound. Every name a guard admits must exist in the collection
    ''' searched, because the string indexer of a control collection returns Nothing for an unknown
    ''' key and the property access that follows would then throw. Only direct children of the
    ''' collection are searched, which is why controls placed inside a frame are looked up through
    ''' that frame.
    ''' </summary>
    Sub ControlHide()
        Dim I As Integer
        For I = 0 To 110
            If I <= 20 Then
                ' A fresh Font is built for every control, sized by the shared FontRate scale. For
                ' example, with FontRate = 1.25 the size is 9 × 1.25 = 11.25 points.
                Me.Controls("Cmd0" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd0" & I).Visible = False
                ' Every hidden control is given TabIndex 0, which erases any tab order. Whatever
                ' shows a control again must assign its tab position afterward if order matters.
                Me.Controls("Cmd0" & I).TabIndex = 0
                ' Text is cleared only while FormBgn is "Y". For any other value, captions and
                ' entered values survive, so hiding controls again later keeps their contents.
                If FormBgn = "Y" Then Me.Controls("Cmd0" & I).Text = ""
            End If
            ' Cmd1 uses the same 0..20 range as Cmd0. The prefixes differ in their last character,
            ' so names such as "Cmd10" (Cmd1, I = 0) and "Cmd010" (Cmd0, I = 10) never collide.
            If I <= 20 Then
                Me.Controls("Cmd1" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd1" & I).Visible = False
                Me.Controls("Cmd1" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd1" & I).Text = ""
            End If
            ' Cmd2 and Cmd4 stop at 10, so any control of these families numbered above 10 is left
            ' as it is.
            If I <= 10 Then
                Me.Controls("Cmd2" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd2" & I).Visible = False
                Me.Controls("Cmd2" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd2" & I).Text = ""
            End If
            If I <= 10 Then
                Me.Controls("Cmd4" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd4" & I).Visible = False
                Me.Controls("Cmd4" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Cmd4" & I).Text = ""
            End If
            ' LblNbr and TxtNbr share one guard, so each label/text pair with indexes 0..5 is
            ' hidden together.
            If I <= 5 Then
                Me.Controls("LblNbr" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("LblNbr" & I).Visible = False
                Me.Controls("LblNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("LblNbr" & I).Text = ""
                Me.Controls("TxtNbr" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("TxtNbr" & I).Visible = False
                Me.Controls("TxtNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("TxtNbr" & I).Text = ""
            End If
            ' Covers LblExp0 through LblExp20 on the form itself.
            If I <= 20 Then
                Me.Controls("LblExp" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("LblExp" & I).Visible = False
                Me.Controls("LblExp" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("LblExp" & I).Text = ""
            End If
            ' CmdOdQtSt is the smallest form-level button family here, indexes 0..3.
            If I <= 3 Then
                Me.Controls("CmdOdQtSt" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdOdQtSt" & I).Visible = False
                Me.Controls("CmdOdQtSt" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & I).Text = ""
            End If
            ' CmdReturn0..5 are numbered members. The single CmdReturn button is handled
            ' separately after the loop.
            If I <= 5 Then
                Me.Controls("CmdReturn" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdReturn" & I).Visible = False
                Me.Controls("CmdReturn" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("CmdReturn" & I).Text = ""
            End If
            ' The bound of 110 equals the loop's last value, so this block runs on every pass and
            ' all 111 Label1 names from "Label10" to "Label1110" must exist.
            If I <= 110 Then
                Me.Controls("Label1" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label1" & I).Visible = False
                Me.Controls("Label1" & I).TabIndex = 0
                ' TabStop is also turned off for the Label1 family here and for Text1 below, so
                ' these stay out of keyboard tabbing even after they are shown again.
                Me.Controls("Label1" & I).TabStop = False
                If FormBgn = "Y" Then Me.Controls("Label1" & I).Text = ""
            End If
            If I <= 40 Then
                Me.Controls("Label3" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label3" & I).Visible = False
                Me.Controls("Label3" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label3" & I).Text = ""
            End If
            If I <= 110 Then
                ' Text1 and Text4 share the 0..110 range. Only Text1 also gets TabStop set to
                ' False.
                Me.Controls("Text1" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text1" & I).Visible = False
                Me.Controls("Text1" & I).TabIndex = 0
                Me.Controls("Text1" & I).TabStop = False
                Me.Controls("Text4" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text4" & I).Visible = False
                Me.Controls("Text4" & I).TabIndex = 0
                ' In a single-line If, the statements after the colon belong to the Then part, so
                ' both Text1 and Text4 are cleared only when FormBgn is "Y".
                If FormBgn = "Y" Then Me.Controls("Text1" & I).Text = "" : Me.Controls("Text4" & I).Text = ""
            End If
            ' Label4 spans the full 0..110 range, matching Text1 and Text4.
            If I <= 110 Then
                Me.Controls("Label4" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label4" & I).Visible = False
                Me.Controls("Label4" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label4" & I).Text = ""
            End If
            ' Label5 stops at index 10.
            If I <= 10 Then
                Me.Controls("Label5" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label5" & I).Visible = False
                Me.Controls("Label5" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label5" & I).Text = ""
            End If
            ' Label2 and Text2 share the 0..50 range and are handled together on each pass.
            If I <= 50 Then
                Me.Controls("Label2" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label2" & I).Visible = False
                Me.Controls("Label2" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Label2" & I).Text = ""

                Me.Controls("Text2" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text2" & I).Visible = False
                Me.Controls("Text2" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text2" & I).Text = ""
            End If
            ' Text3 runs to 40, the same bound as Label3 above.
            If I <= 40 Then
                Me.Controls("Text3" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text3" & I).Visible = False
                Me.Controls("Text3" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text3" & I).Text = ""
            End If
            ' Text5, Text6 and Text7 have bounds of 20, 25 and 30, so they drop out of the loop at
            ' different passes.
            If I <= 20 Then
                Me.Controls("Text5" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text5" & I).Visible = False
                Me.Controls("Text5" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Me.Controls("Text6" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text6" & I).Visible = False
                Me.Controls("Text6" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text6" & I).Text = ""
            End If
            If I <= 30 Then
                Me.Controls("Text7" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text7" & I).Visible = False
                Me.Controls("Text7" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text7" & I).Text = ""
            End If
            ' Text8 also spans 0..110, so this block, like the Label1 block, runs on every pass.
            If I <= 110 Then
                Me.Controls("Text8" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text8" & I).Visible = False
                Me.Controls("Text8" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls("Text8" & I).Text = ""
            End If

            ' OptWord buttons are found inside FramWord. Only their font and visibility change
            ' here, and their TabIndex and Text are left alone.
            If I <= 5 Then
                FramWord.Controls("OptWord" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & I).Visible = False
            End If

            ' OptDocKind, OptDci and OptIndex buttons 0..4 are each reached through their own
            ' frame's collection.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0

                ' OptDci0..4 are looked up only inside FramDci, so all five must be direct
                ' children of that frame.
                FramDci.Controls("OptDci" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0

                FramIndex.Controls("OptIndex" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            ' OptDes0..3 sit in FramDes.
            If I <= 3 Then
                FramDes.Controls("OptDes" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If

            ' With a bound of 2, OptPage, OptPrtKind and OptPSRec are each handled for indexes 0,
            ' 1 and 2.
            If I <= 2 Then
                FramPage.Controls("OptPage" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0
                ' The OptPSRec buttons are looked up in FramPiCsRec even though their prefix
                ' differs from the frame's name.
                FramPiCsRec.Controls("OptPSRec" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If
            ' The lower bound I > 0 means no index-0 name is looked up for OptBnd, OptOmk, OptAcnt
            ' and OptStk. Only indexes 1 and 2 are processed.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0
                ' OptAcnt is looked up in FrameAcnt, and OptStk below in FrameStk.
                FrameAcnt.Controls("OptAcnt" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0

                FrameStk.Controls("OptStk" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If

            ' With a bound of 1, only indexes 0 and 1 of OptPaper, OptSign and OptVer are handled.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0

                FramSign.Controls("OptSign" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0

                FramVer.Controls("OptVer" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0

                ' CmdMea0 and CmdMea1 are form-level buttons, unlike the frame-hosted option
                ' buttons in the same block.
                Me.Controls("CmdMea" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdMea" & I).Visible = False
                Me.Controls("CmdMea" & I).TabIndex = 0
            End If

            ' OptDpt runs 0..10 in FramDept. The nested guard below stops OptItem in FrameItemType
            ' at 8 within the same pass.
            If I <= 10 Then
                FramDept.Controls("OptDpt" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If
            ' OptNbr0..20 are handled inside FramNbr.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0
                ' This 0..20 range includes indexes 0..4 already handled in the earlier OptDocKind
                ' block. The same three settings are applied again, so the final state of those
                ' buttons is unchanged.
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next

        ' The controls below have no numeric suffix, so each is named directly, with the same
        ' font, visibility and tab settings as the loop.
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

        ' Both check boxes, ChkToDbs and ChkToDes, are reset the same way as the buttons.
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
        CmdReturn.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        ' Visible is assigned twice on this line. The result is simply hidden, with the scaled
        ' font and TabIndex 0.
        CmdSameNo0.Visible = False : CmdSameNo0.Font = New System.Drawing.Font("細明體", 9 * FontRate) : CmdSameNo0.Visible = False : CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False : CmdSameNo1.Font = New System.Drawing.Font("細明體", 9 * FontRate) : CmdSameNo1.Visible = False : CmdSameNo1.TabIndex = 0

        ' CmdAray0 through CmdAray2 are named individually here instead of through the loop.
        CmdAray0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' Frames are hidden after their child option buttons. A hidden container also hides its
        ' children whatever their own Visible value, so both the frame and its buttons must be
        ' made visible again to show an option.
        FramBnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)

        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        ' FramKind is reset here even though the loop looks up no child controls through it.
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


        ' FramDocKind is hidden in this list together with the other option frames.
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
        ' FrameStdPk and the two named options OptStdPk and OptNoStd are reset together. The
        ' options are referenced as form fields rather than through the frame's collection.
        FrameStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        ' FrameDelivery and its named options OptFcty and OptWhouse follow the same pattern as the
        ' standard-pack group.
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

        ' CmdItmCsRec receives the same three settings again, so its final state matches the first
        ' pass.
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' Of the three grids, DGd1 gets visibility, tab index and font. DGd9 gets no font change,
        ' and DGd3 keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
    End Sub
End Class
