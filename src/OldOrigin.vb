' Puts the form's controls back into a hidden, uniformly styled starting state. A single loop
' walks the index from 0 to 110. For each family of numbered controls, it builds a name from a
' fixed prefix plus the index and looks that name up on the form or inside a named frame; each
' family stops at its own upper bound. After the loop, individually named buttons, checkboxes,
' frames, option buttons and grids get the same treatment. Two shared values drive the result:
' FontRate scales every font from a 9-point base, and FormBgn equal to "Y" also blanks the text of
' the numbered controls.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control reached gets a new font of FontRate * 9 points in one fixed face, Visible =
    ''' False and TabIndex 0. A FontRate of 1.5 yields 13.5-point text, while a FontRate of 0 or
    ''' less makes the Font constructor throw before later controls are reset.
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer
        ' Names are the prefix plus the index in plain decimal, so I = 7 looks up "Cmd07" for the
        ' Cmd0 family and I = 10 looks up "Cmd110" for the Cmd1 family. A key lookup that finds no
        ' control returns Nothing, so every name within each family's range must exist as a direct
        ' child of the collection searched. Otherwise the property assignment throws and the
        ' remaining controls keep their old state.
        For I = 0 To 110
            If I <= 20 Then
                Me.Controls.Item("Cmd0" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Cmd0" & I).Visible = False
                Me.Controls.Item("Cmd0" & I).TabIndex = 0
                ' Text is cleared only when FormBgn is exactly "Y"; any other value keeps the
                ' current captions while still hiding the control.
                If FormBgn = "Y" Then Me.Controls.Item("Cmd0" & I).Text = ""
            End If
            ' This family also runs from 0 to 20, giving names Cmd10 through Cmd120.
            If I <= 20 Then
                Me.Controls.Item("Cmd1" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Cmd1" & I).Visible = False
                Me.Controls.Item("Cmd1" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Cmd1" & I).Text = ""
            End If
            ' The Cmd2 buttons and the LblNbr labels share the range 0 to 5, so changing the count
            ' of one family means splitting this block.
            If I <= 5 Then
                Me.Controls.Item("Cmd2" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Cmd2" & I).Visible = False
                Me.Controls.Item("Cmd2" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Cmd2" & I).Text = ""
                Me.Controls.Item("LblNbr" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("LblNbr" & I).Visible = False
                Me.Controls.Item("LblNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("LblNbr" & I).Text = ""
            End If
            ' Cmd4 covers 0 to 10, so I = 10 looks up "Cmd410".
            If I <= 10 Then
                Me.Controls.Item("Cmd4" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Cmd4" & I).Visible = False
                Me.Controls.Item("Cmd4" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Cmd4" & I).Text = ""
            End If
            If I <= 5 Then
                Me.Controls.Item("TxtNbr" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("TxtNbr" & I).Visible = False
                Me.Controls.Item("TxtNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("TxtNbr" & I).Text = ""
            End If
            If I <= 20 Then
                Me.Controls.Item("LblExp" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("LblExp" & I).Visible = False
                Me.Controls.Item("LblExp" & I).TabIndex = 0
                ' Besides being hidden, these labels have their color forced back to blue on every
                ' call, whatever FormBgn holds, so a color set elsewhere does not survive a reset.
                Me.Controls.Item("LblExp" & I).ForeColor = Color.Blue
                If FormBgn = "Y" Then Me.Controls.Item("LblExp" & I).Text = ""
            End If
            ' Only indices 0 to 3 exist for this family.
            If I <= 3 Then
                Me.Controls.Item("CmdOdQtSt" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("CmdOdQtSt" & I).Visible = False
                Me.Controls.Item("CmdOdQtSt" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("CmdOdQtSt" & I).Text = ""
            End If
            If I <= 5 Then
                Me.Controls.Item("CmdReturn" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("CmdReturn" & I).Visible = False
                Me.Controls.Item("CmdReturn" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("CmdReturn" & I).Text = ""
            End If
            ' The bound 110 equals the loop's end, so this block runs for every index; Label1,
            ' Text1, Text4, Label4 and Text8 therefore each need 111 controls, numbered 0 to 110.
            If I <= 110 Then
                Me.Controls.Item("Label1" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Label1" & I).Visible = False
                Me.Controls.Item("Label1" & I).TabIndex = 0
                ' TabStop is cleared only for Label1 and Text1; Text4 and the other families keep
                ' whatever TabStop they had and only have their TabIndex reset.
                Me.Controls.Item("Label1" & I).TabStop = False
                If FormBgn = "Y" Then Me.Controls.Item("Label1" & I).Text = ""
            End If
            If I <= 40 Then
                Me.Controls.Item("Label3" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Label3" & I).Visible = False
                Me.Controls.Item("Label3" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label3" & I).Text = ""
            End If
            If I <= 110 Then
                Me.Controls.Item("Text1" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text1" & I).Visible = False
                Me.Controls.Item("Text1" & I).TabIndex = 0
                Me.Controls.Item("Text1" & I).TabStop = False
                Me.Controls.Item("Text4" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text4" & I).Visible = False
                Me.Controls.Item("Text4" & I).TabIndex = 0
                ' Text1 and Text4 share one FormBgn check, so their contents are cleared or kept
                ' together.
                If FormBgn = "Y" Then
                    Me.Controls.Item("Text1" & I).Text = ""
                    Me.Controls.Item("Text4" & I).Text = ""
                End If
            End If
            If I <= 110 Then
                Me.Controls.Item("Label4" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Label4" & I).Visible = False
                Me.Controls.Item("Label4" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label4" & I).Text = ""
            End If
            If I <= 10 Then
                Me.Controls.Item("Label5" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Label5" & I).Visible = False
                Me.Controls.Item("Label5" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label5" & I).Text = ""
            End If
            ' Label2 and Text2 share the range 0 to 50, so each label and the box with the same
            ' number are reset in the same pass.
            If I <= 50 Then
                Me.Controls.Item("Label2" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Label2" & I).Visible = False
                Me.Controls.Item("Label2" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label2" & I).Text = ""

                Me.Controls.Item("Text2" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text2" & I).Visible = False
                Me.Controls.Item("Text2" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text2" & I).Text = ""
            End If
            ' Text3, Text5, Text6 and Text7 stop at 40, 20, 25 and 30 respectively, so each of
            ' these families needs exactly that many numbered controls starting from 0.
            If I <= 40 Then
                Me.Controls.Item("Text3" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text3" & I).Visible = False
                Me.Controls.Item("Text3" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text3" & I).Text = ""
            End If
            If I <= 20 Then
                Me.Controls.Item("Text5" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text5" & I).Visible = False
                Me.Controls.Item("Text5" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Me.Controls.Item("Text6" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text6" & I).Visible = False
                Me.Controls.Item("Text6" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text6" & I).Text = ""
            End If
            If I <= 30 Then
                Me.Controls.Item("Text7" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text7" & I).Visible = False
                Me.Controls.Item("Text7" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text7" & I).Text = ""
            End If
            ' Text8 again spans the full loop range of 111 boxes.
            If I <= 110 Then
                Me.Controls.Item("Text8" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("Text8" & I).Visible = False
                Me.Controls.Item("Text8" & I).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text8" & I).Text = ""
            End If
            ' From here, the lookups go through each frame's own Controls collection instead of
            ' the form's, because these option buttons are children of the frames and a key lookup
            ' on the form does not search nested containers. OptWord gets only a font and
            ' visibility; its tab index is left as it was.
            If I <= 5 Then
                FramWord.Controls.Item("OptWord" & I).Font = New Font("細明體", FontRate * 9)
                FramWord.Controls.Item("OptWord" & I).Visible = False
            End If
            ' OptDocKind, OptDci and OptIndex share indices 0 to 4, each looked up in its own
            ' frame.
            If I <= 4 Then
                FramDocKind.Controls.Item("OptDocKind" & I).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls.Item("OptDocKind" & I).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & I).TabIndex = 0
                FramDci.Controls.Item("OptDci" & I).Font = New Font("細明體", FontRate * 9)
                FramDci.Controls.Item("OptDci" & I).Visible = False
                FramDci.Controls.Item("OptDci" & I).TabIndex = 0
                FramIndex.Controls.Item("OptIndex" & I).Font = New Font("細明體", FontRate * 9)
                FramIndex.Controls.Item("OptIndex" & I).Visible = False
                FramIndex.Controls.Item("OptIndex" & I).TabIndex = 0
            End If
            ' Only OptDes0 to OptDes3 are reset.
            If I <= 3 Then
                FramDes.Controls.Item("OptDes" & I).Font = New Font("細明體", FontRate * 9)
                FramDes.Controls.Item("OptDes" & I).Visible = False
                FramDes.Controls.Item("OptDes" & I).TabIndex = 0
            End If
            ' OptPage, OptPrtKind and OptPSRec use only indices 0 to 2; OptPSRec is searched in
            ' FramPiCsRec.
            If I <= 2 Then
                FramPage.Controls.Item("OptPage" & I).Font = New Font("細明體", FontRate * 9)
                FramPage.Controls.Item("OptPage" & I).Visible = False
                FramPage.Controls.Item("OptPage" & I).TabIndex = 0

                FramPrtKind.Controls.Item("OptPrtKind" & I).Font = New Font("細明體", FontRate * 9)
                FramPrtKind.Controls.Item("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls.Item("OptPrtKind" & I).TabIndex = 0

                FramPiCsRec.Controls.Item("OptPSRec" & I).Font = New Font("細明體", FontRate * 9)
                FramPiCsRec.Controls.Item("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls.Item("OptPSRec" & I).TabIndex = 0
            End If
            ' The lower bound skips index 0, so only the controls numbered 1 and 2 in the Bnd,
            ' Omk, Acnt and Stk frames are reset; a control numbered 0 in those frames keeps its
            ' state.
            If I > 0 And I <= 2 Then
                FramBnd.Controls.Item("OptBnd" & I).Font = New Font("細明體", FontRate * 9)
                FramBnd.Controls.Item("OptBnd" & I).Visible = False
                FramBnd.Controls.Item("OptBnd" & I).TabIndex = 0

                FramOmk.Controls.Item("OptOmk" & I).Font = New Font("細明體", FontRate * 9)
                FramOmk.Controls.Item("OptOmk" & I).Visible = False
                FramOmk.Controls.Item("OptOmk" & I).TabIndex = 0

                FrameAcnt.Controls.Item("OptAcnt" & I).Font = New Font("細明體", FontRate * 9)
                FrameAcnt.Controls.Item("OptAcnt" & I).Visible = False
                FrameAcnt.Controls.Item("OptAcnt" & I).TabIndex = 0

                FrameStk.Controls.Item("OptStk" & I).Font = New Font("細明體", FontRate * 9)
                FrameStk.Controls.Item("OptStk" & I).Visible = False
                FrameStk.Controls.Item("OptStk" & I).TabIndex = 0
            End If
            ' Only indices 0 and 1 reach this block; CmdMea0 and CmdMea1 are looked up on the form
            ' itself, unlike the frame options beside them.
            If I <= 1 Then
                FramPaper.Controls.Item("OptPaper" & I).Font = New Font("細明體", FontRate * 9)
                FramPaper.Controls.Item("OptPaper" & I).Visible = False
                FramPaper.Controls.Item("OptPaper" & I).TabIndex = 0

                FramSign.Controls.Item("OptSign" & I).Font = New Font("細明體", FontRate * 9)
                FramSign.Controls.Item("OptSign" & I).Visible = False
                FramSign.Controls.Item("OptSign" & I).TabIndex = 0

                FramVer.Controls.Item("OptVer" & I).Font = New Font("細明體", FontRate * 9)
                FramVer.Controls.Item("OptVer" & I).Visible = False
                FramVer.Controls.Item("OptVer" & I).TabIndex = 0

                Me.Controls.Item("CmdMea" & I).Font = New Font("細明體", FontRate * 9)
                Me.Controls.Item("CmdMea" & I).Visible = False
                Me.Controls.Item("CmdMea" & I).TabIndex = 0
            End If
            ' OptDpt runs from 0 to 10, and the nested test narrows OptItem to 0 to 8 within the
            ' same pass.
            If I <= 10 Then
                FramDept.Controls.Item("OptDpt" & I).Font = New Font("細明體", FontRate * 9)
                FramDept.Controls.Item("OptDpt" & I).Visible = False
                FramDept.Controls.Item("OptDpt" & I).TabIndex = 0
                If I <= 8 Then
                    FrameItemType.Controls.Item("OptItem" & I).Font = New Font("細明體", FontRate * 9)
                    FrameItemType.Controls.Item("OptItem" & I).Visible = False
                    FrameItemType.Controls.Item("OptItem" & I).TabIndex = 0
                End If
            End If
            ' FramNbr's options run from 0 to 20, so I = 20 looks up "OptNbr20" in that frame.
            If I <= 20 Then
                FramNbr.Controls.Item("OptNbr" & I).Font = New Font("細明體", FontRate * 9)
                FramNbr.Controls.Item("OptNbr" & I).Visible = False
                FramNbr.Controls.Item("OptNbr" & I).TabIndex = 0

                ' This block gives OptDocKind0 to 4 the same settings the I <= 4 block already
                ' applied, then extends them up to 20, so the frame must hold OptDocKind0 through
                ' OptDocKind20.
                FramDocKind.Controls.Item("OptDocKind" & I).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls.Item("OptDocKind" & I).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & I).TabIndex = 0
            End If
        Next

        ' The remaining controls have fixed names rather than belonging to numbered families, so
        ' each is reset by direct reference once the loop has finished.
        CmdPrt.Font = New Font("細明體", FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New Font("細明體", FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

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

        ' The two checkboxes are hidden like the buttons, but their checked state is not touched,
        ' so a prior selection is still there when they are shown again.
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

        ' This is the single button named CmdReturn, separate from the numbered CmdReturn0 to
        ' CmdReturn5 handled in the loop.
        CmdReturn.Font = New Font("細明體", FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        ' CmdAray0 to CmdAray3 are handled by name rather than through the loop, so adding another
        ' one needs its own block here.
        CmdAray0.Font = New Font("細明體", FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New Font("細明體", FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New Font("細明體", FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        CmdAray3.Font = New Font("細明體", FontRate * 9)
        CmdAray3.Visible = False
        CmdAray3.TabIndex = 0

        ' Hiding a frame also hides everything inside it on screen. The options the loop reached
        ' were hidden one by one as well, so showing a frame again leaves those options hidden
        ' until each one is made visible.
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

        FramWord.Font = New Font("細明體", FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New Font("細明體", FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New Font("細明體", FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New Font("細明體", FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' The options in FrameStdPk and FrameDelivery have no numbered families in the loop, so
        ' OptStdPk, OptNoStd, OptFcty and OptWhouse are reset by name; their checked state is left
        ' unchanged.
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

        ' FrameItemType is hidden here after its OptItem children were already hidden inside the
        ' loop.
        FrameItemType.Font = New Font("細明體", FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        CmdItmCsRec.Font = New Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdItemType.Font = New Font("細明體", FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids are hidden, but only the listed properties are assigned: DGd9 keeps its
        ' current font, and DGd3 keeps its current tab index.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", FontRate * 9)

        DGd9.Visible = False
        DGd9.TabIndex = 0

        DGd3.Visible = False
        DGd3.Font = New Font("細明體", FontRate * 9)
    End Sub
End Class
