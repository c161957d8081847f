Partial Class ExpOdrPrt
    Inherits System.Windows.Forms.Form
    Public Sub ControlHide()
        Dim I As Integer
        '====[ControlHide]============================================
        For I = 0 To 110
            ' Names are formed by appending the index to a prefix, so I = 0 to 9 looks up Cmd00 to
            ' Cmd09. The string indexer of a ControlCollection returns Nothing when no control has
            ' that Name. The next .Font access would then raise NullReferenceException, so every
            ' name in each range must exist on the form.
            If I <= 9 Then
                ' The size is FontRate times 9, converted to Single because that is the type the
                ' Font constructor takes. With FontRate 1.2 the control gets 10.8-point 細明體.
                ' FontRate must be positive, because the Font constructor rejects a size of zero
                ' or less.
                Me.Controls("Cmd0" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Cmd0" & I).Visible = False
                ' Every control reset here gets TabIndex 0, so no tab order from an earlier layout
                ' survives, and any code that shows a control again has to assign its order.
                Me.Controls("Cmd0" & I).TabIndex = 0
                ' Text is wiped only when FormBgn is exactly "Y". With any other value, captions
                ' and entries keep their current text through a hide.
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd0" & I).Text = ""
            End If
            ' Concatenation gives Cmd10 to Cmd120 here: I = 3 yields Cmd13 and I = 20 yields
            ' Cmd120, so the digit after Cmd belongs to the prefix, not to the index.
            If I <= 20 Then
                Me.Controls("Cmd1" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Cmd1" & I).Visible = False
                Me.Controls("Cmd1" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd1" & I).Text = ""
            End If
            ' Cmd2 and LblNbr share the 0 to 5 range, so each index resets one button and one
            ' label together.
            If I <= 5 Then
                Me.Controls("Cmd2" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Cmd2" & I).Visible = False
                Me.Controls("Cmd2" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd2" & I).Text = ""
                Me.Controls("LblNbr" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("LblNbr" & I).Visible = False
                Me.Controls("LblNbr" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblNbr" & I).Text = ""
            End If
            ' TxtNbr uses the same 0 to 5 range as the block above but is tested separately, so
            ' the two bounds must be changed together if these families grow.
            If I <= 5 Then
                Me.Controls("TxtNbr" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("TxtNbr" & I).Visible = False
                Me.Controls("TxtNbr" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("TxtNbr" & I).Text = ""
            End If
            If I <= 20 Then
                Me.Controls("LblExp" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("LblExp" & I).Visible = False
                Me.Controls("LblExp" & I).TabIndex = 0
                ' LblExp labels are also forced to a blue foreground on every reset, so any other
                ' color assigned to them elsewhere is replaced here.
                Me.Controls("LblExp" & I).ForeColor = Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblExp" & I).Text = ""
            End If
            If I <= 3 Then
                Me.Controls("CmdOdQtSt" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("CmdOdQtSt" & I).Visible = False
                Me.Controls("CmdOdQtSt" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & I).Text = ""
            End If
            If I <= 5 Then
                Me.Controls("CmdReturn" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("CmdReturn" & I).Visible = False
                Me.Controls("CmdReturn" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdReturn" & I).Text = ""
            End If
            If I <= 110 Then
                Me.Controls("Label1" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Label1" & I).Visible = False
                Me.Controls("Label1" & I).TabIndex = 0
                ' Label1 and Text1 controls also get TabStop False, so even after being shown
                ' again the Tab key skips them until TabStop is turned back on. The other families
                ' keep whatever TabStop they had.
                Me.Controls("Label1" & I).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label1" & I).Text = ""
            End If
            ' Label3 stops at 40, so indices 41 to 110 skip this block.
            If I <= 40 Then
                Me.Controls("Label3" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Label3" & I).Visible = False
                Me.Controls("Label3" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label3" & I).Text = ""
            End If
            ' Text1 and Text4 share the full 0 to 110 range, and their Text is cleared together
            ' under a single FormBgn test below.
            If I <= 110 Then
                Me.Controls("Text1" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text1" & I).Visible = False
                Me.Controls("Text1" & I).TabIndex = 0
                Me.Controls("Text1" & I).TabStop = False
                Me.Controls("Text4" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text4" & I).Visible = False
                Me.Controls("Text4" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text1" & I).Text = ""
                    Me.Controls("Text4" & I).Text = ""
                End If
            End If
            If I <= 110 Then
                Me.Controls("Label4" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Label4" & I).Visible = False
                Me.Controls("Label4" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label4" & I).Text = ""
            End If
            ' Label5 runs from 0 to 10, which is eleven controls, Label50 to Label510.
            If I <= 10 Then
                Me.Controls("Label5" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Label5" & I).Visible = False
                Me.Controls("Label5" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label5" & I).Text = ""
            End If
            ' Label2 and Text2 share the 0 to 50 range, so each index resets one label and one
            ' text box in the same pass.
            If I <= 50 Then
                Me.Controls("Label2" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Label2" & I).Visible = False
                Me.Controls("Label2" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label2" & I).Text = ""
                Me.Controls("Text2" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text2" & I).Visible = False
                Me.Controls("Text2" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text2" & I).Text = ""
            End If
            ' Text3 stops at 40, Text5 at 20, Text6 at 25 and Text7 at 30, so changing how many
            ' controls of one family the form holds means changing only that family's bound.
            If I <= 40 Then
                Me.Controls("Text3" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text3" & I).Visible = False
                Me.Controls("Text3" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text3" & I).Text = ""
            End If
            If I <= 20 Then
                Me.Controls("Text5" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text5" & I).Visible = False
                Me.Controls("Text5" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Me.Controls("Text6" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text6" & I).Visible = False
                Me.Controls("Text6" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text6" & I).Text = ""
            End If
            If I <= 30 Then
                Me.Controls("Text7" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text7" & I).Visible = False
                Me.Controls("Text7" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text7" & I).Text = ""
            End If
            ' Text8 spans the full 0 to 110 range like Label1, Text1, Text4 and Label4.
            If I <= 110 Then
                Me.Controls("Text8" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("Text8" & I).Visible = False
                Me.Controls("Text8" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text8" & I).Text = ""
            End If
            ' Option buttons are found through their frame's own Controls collection, because the
            ' string indexer searches only direct children and Me.Controls does not hold controls
            ' placed inside a container. OptWord keeps its TabIndex, and none of the frame-held
            ' options has its Text cleared.
            If I <= 5 Then
                FramWord.Controls("OptWord" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramWord.Controls("OptWord" & I).Visible = False
            End If
            ' The I <= 20 block further down reaches OptDocKind0 to OptDocKind4 again with the
            ' same settings, so that family must exist for the whole 0 to 20 range. OptDci and
            ' OptIndex stop at 4.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
                FramDci.Controls("OptDci" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0
                FramIndex.Controls("OptIndex" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            ' OptDes covers only 0 to 3 inside FramDes.
            If I <= 3 Then
                FramDes.Controls("OptDes" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            ' OptPage, OptPrtKind and OptPSRec each cover 0 to 2. The OptPSRec buttons are looked
            ' up inside FramPiCsRec.
            If I <= 2 Then
                FramPage.Controls("OptPage" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If
            ' These four families start at index 1, so only names such as OptBnd1 and OptBnd2 are
            ' looked up and no index-0 control is required. VB's And evaluates both comparisons,
            ' which costs nothing here because both are plain integer tests.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
                FrameStk.Controls("OptStk" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If
            ' Only indices 0 and 1 are handled here. CmdMea is looked up directly on the form,
            ' unlike the option buttons in the same block.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0
                FramSign.Controls("OptSign" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0
                FramVer.Controls("OptVer" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0
                Me.Controls("CmdMea" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                Me.Controls("CmdMea" & I).Visible = False
                Me.Controls("CmdMea" & I).TabIndex = 0
            End If
            If I <= 10 Then
                FramDept.Controls("OptDpt" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0
                ' This test is nested inside the FramDept block: FramDept options run from 0 to
                ' 10, while FrameItemType options stop at 8, so iterations 9 and 10 reset only
                ' OptDpt.
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If
            ' OptNbr and OptDocKind both run from 0 to 20 inside their frames.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
            ' OptQty covers 0 and 1. FramQty itself is hidden at the end of the method.
            If I <= 1 Then
                FramQty.Controls("OptQty" & I).Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
                FramQty.Controls("OptQty" & I).Visible = False
                FramQty.Controls("OptQty" & I).TabIndex = 0
            End If
        Next I
        ' After the loop, each named control gets the same font, hidden state and TabIndex 0
        ' directly through its field. None of these has its Text cleared, whatever FormBgn holds.
        CmdPrt.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        '=============================================================
        CmdAray0.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Frames are hidden themselves as well as their option buttons in the loop. A child whose
        ' Visible is False stays hidden when its frame is shown again, so showing an option
        ' requires setting both the frame and the option visible.
        FramBnd.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' FrameStdPk and FrameDelivery are reset together with their named options, OptStdPk,
        ' OptNoStd, OptFcty and OptWhouse, through fields rather than a numbered lookup.
        FrameStdPk.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        '採購 及 生管
        FrameItemType.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The closing controls do not all get the same settings: DGd1 gets all three, DGd9 keeps
        ' its font, DGd3 keeps its TabIndex, and FramQty keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))

        DGd9.Visible = False
        DGd9.TabIndex = 0

        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))

        FramQty.Visible = False
        FramQty.Font = New System.Drawing.Font("細明體", CType(ProSinMdl01.FontRate * 9, Single))
    End Sub
End Class
