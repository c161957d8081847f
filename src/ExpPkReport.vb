' Puts the form's numbered, name-addressed controls and its fixed buttons, frames and grids into
' one hidden, uniformly styled state. ControlHide walks a single index from 0 to 110. For each
' control family whose upper bound the index has not yet passed, it builds the control's name by
' appending the index, gives it a font scaled by ProSinMdl01.FontRate, hides it and zeroes its
' TabIndex. Text is cleared only when FormBgn is "Y", so in every other case hidden controls keep
' their contents. Option buttons are looked up through their containing frames. The singly named
' controls are reset after the loop, ending with the two navigation prompts.
Partial Public Class ExpPkReport
    Inherits Form

    ''' <summary>
    ''' Every name built here must exist in the collection it is looked up in. The string indexer
    ''' returns Nothing for an unknown name, and the property assignment then throws, leaving every
    ''' control reset before it already changed.
    ''' </summary>
    Public Sub ControlHide()
        ' The bound 110 matches the largest families (Label1, Text1, Text4, Label4, Text8), and
        ' each If below decides which families still apply. For example, at N = 15 Cmd0, Cmd2,
        ' LblNbr, TxtNbr, Label5 and every option group except OptNbr and OptDocKind are skipped.
        ' Cmd1, LblExp, Label1 through Label4, Text1 through Text8 and those two option groups are
        ' still reset.
        For N As Integer = 0 To 110
            If N <= 9 Then
                ' Controls(name) finds a direct child of the form by its Name. "Cmd0" & 3 yields
                ' "Cmd03". The size is 9 points times FontRate, so a FontRate of 1.5 gives 13.5
                ' points. A new Font object is created for each control on every call.
                Controls("Cmd0" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Cmd0" & N).Visible = False
                Controls("Cmd0" & N).TabIndex = 0
                ' Text is wiped only on the "Y" pass. Otherwise the control is hidden with its
                ' last text intact, so a later show can display it again.
                If FormBgn = "Y" Then Controls("Cmd0" & N).Text = ""
            End If
            If N <= 20 Then
                ' Names are plain digit concatenation without padding, so index 2 is "Cmd12" and
                ' index 12 is "Cmd112". The family runs from Cmd10 to Cmd120.
                Controls("Cmd1" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Cmd1" & N).Visible = False
                Controls("Cmd1" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & N).Text = ""
            End If
            If N <= 5 Then
                Controls("Cmd2" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Cmd2" & N).Visible = False
                Controls("Cmd2" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & N).Text = ""

                ' LblNbr shares Cmd2's bound of 0 to 5, so both families are reset together on the
                ' same passes.
                Controls("LblNbr" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("LblNbr" & N).Visible = False
                Controls("LblNbr" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & N).Text = ""
            End If
            If N <= 5 Then
                ' This block uses the same 0 to 5 bound as the one above, applied to TxtNbr.
                Controls("TxtNbr" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("TxtNbr" & N).Visible = False
                Controls("TxtNbr" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & N).Text = ""
            End If
            If N <= 20 Then
                Controls("LblExp" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("LblExp" & N).Visible = False
                Controls("LblExp" & N).TabIndex = 0
                ' LblExp is forced back to blue on every call, so any other color set on these
                ' labels is undone here.
                Controls("LblExp" & N).ForeColor = System.Drawing.Color.Blue

                If FormBgn = "Y" Then Controls("LblExp" & N).Text = ""
            End If
            If N <= 3 Then
                ' CmdOdQtSt covers only indices 0 to 3.
                Controls("CmdOdQtSt" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdOdQtSt" & N).Visible = False
                Controls("CmdOdQtSt" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & N).Text = ""
            End If
            If N <= 5 Then
                Controls("CmdReturn" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdReturn" & N).Visible = False
                Controls("CmdReturn" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & N).Text = ""
            End If
            If N <= 110 Then
                ' The loop already limits N to 110, so this condition holds on every pass.
                ' "Label1" & 10 gives "Label110" and "Label1" & 110 gives "Label1110".
                Controls("Label1" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label1" & N).Visible = False
                Controls("Label1" & N).TabIndex = 0
                ' Only Label1 and Text1 get TabStop False, so the Tab key skips them even after
                ' they are made visible again.
                Controls("Label1" & N).TabStop = False
                ' This restores the system text color, so a color set on a Label1 control
                ' elsewhere does not carry over to its next use.
                Controls("Label1" & N).ForeColor = System.Drawing.SystemColors.ControlText
                If FormBgn = "Y" Then Controls("Label1" & N).Text = ""
            End If
            If N <= 40 Then
                Controls("Label3" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label3" & N).Visible = False
                Controls("Label3" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & N).Text = ""
            End If
            If N <= 110 Then
                Controls("Text1" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text1" & N).Visible = False
                Controls("Text1" & N).TabIndex = 0
                Controls("Text1" & N).TabStop = False
                ' Text4 is reset under Text1's range and shares its single FormBgn check, so both
                ' families are cleared together.
                Controls("Text4" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text4" & N).Visible = False
                Controls("Text4" & N).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text1" & N).Text = ""
                    Controls("Text4" & N).Text = ""
                End If
            End If
            If N <= 110 Then
                Controls("Label4" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label4" & N).Visible = False
                Controls("Label4" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label4" & N).Text = ""
            End If
            If N <= 10 Then
                ' Label5 covers indices 0 to 10.
                Controls("Label5" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label5" & N).Visible = False
                Controls("Label5" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & N).Text = ""
            End If
            If N <= 50 Then
                ' Label2 and Text2 share the range 0 to 50. Label2 also gets its text color
                ' restored, like Label1.
                Controls("Label2" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label2" & N).Visible = False
                Controls("Label2" & N).TabIndex = 0
                Controls("Label2" & N).ForeColor = System.Drawing.SystemColors.ControlText

                If FormBgn = "Y" Then Controls("Label2" & N).Text = ""

                Controls("Text2" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text2" & N).Visible = False
                Controls("Text2" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & N).Text = ""
            End If
            If N <= 40 Then
                Controls("Text3" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text3" & N).Visible = False
                Controls("Text3" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & N).Text = ""
            End If
            If N <= 20 Then
                Controls("Text5" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text5" & N).Visible = False
                Controls("Text5" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & N).Text = ""
            End If
            If N <= 25 Then
                Controls("Text6" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text6" & N).Visible = False
                Controls("Text6" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & N).Text = ""
            End If
            If N <= 30 Then
                Controls("Text7" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text7" & N).Visible = False
                Controls("Text7" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & N).Text = ""
            End If
            If N <= 110 Then
                Controls("Text8" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text8" & N).Visible = False
                Controls("Text8" & N).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & N).Text = ""
            End If
            If N <= 5 Then
                ' The option buttons live inside frames, and a control collection's string indexer
                ' searches only its direct children, so the lookup must go through the frame.
                ' OptWord gets no TabIndex reset, unlike the other option groups.
                FramWord.Controls("OptWord" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramWord.Controls("OptWord" & N).Visible = False
            End If
            If N <= 4 Then
                ' OptDocKind 0 to 4 is set again by the N <= 20 block further down with the same
                ' values, so the two blocks must be changed together.
                FramDocKind.Controls("OptDocKind" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & N).Visible = False
                FramDocKind.Controls("OptDocKind" & N).TabIndex = 0

                FramDci.Controls("OptDci" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDci.Controls("OptDci" & N).Visible = False
                FramDci.Controls("OptDci" & N).TabIndex = 0

                FramIndex.Controls("OptIndex" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramIndex.Controls("OptIndex" & N).Visible = False
                FramIndex.Controls("OptIndex" & N).TabIndex = 0
            End If
            If N <= 3 Then
                ' OptDes covers indices 0 to 3.
                FramDes.Controls("OptDes" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDes.Controls("OptDes" & N).Visible = False
                FramDes.Controls("OptDes" & N).TabIndex = 0
            End If
            If N <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec each cover indices 0 to 2.
                FramPage.Controls("OptPage" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPage.Controls("OptPage" & N).Visible = False
                FramPage.Controls("OptPage" & N).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & N).Visible = False
                FramPrtKind.Controls("OptPrtKind" & N).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & N).Visible = False
                FramPiCsRec.Controls("OptPSRec" & N).TabIndex = 0
            End If
            ' These four groups start at index 1, so only OptBnd1, OptBnd2 and their counterparts
            ' are touched. No control with index 0 is needed for them.
            If N > 0 And N <= 2 Then
                FramBnd.Controls("OptBnd" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramBnd.Controls("OptBnd" & N).Visible = False
                FramBnd.Controls("OptBnd" & N).TabIndex = 0

                FramOmk.Controls("OptOmk" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramOmk.Controls("OptOmk" & N).Visible = False
                FramOmk.Controls("OptOmk" & N).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & N).Visible = False
                FrameAcnt.Controls("OptAcnt" & N).TabIndex = 0


                FrameStk.Controls("OptStk" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FrameStk.Controls("OptStk" & N).Visible = False
                FrameStk.Controls("OptStk" & N).TabIndex = 0
            End If
            If N <= 1 Then
                ' These groups have only indices 0 and 1. CmdMea sits directly on the form, while
                ' the other three sit in their frames.
                FramPaper.Controls("OptPaper" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPaper.Controls("OptPaper" & N).Visible = False
                FramPaper.Controls("OptPaper" & N).TabIndex = 0

                FramSign.Controls("OptSign" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramSign.Controls("OptSign" & N).Visible = False
                FramSign.Controls("OptSign" & N).TabIndex = 0

                FramVer.Controls("OptVer" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramVer.Controls("OptVer" & N).Visible = False
                FramVer.Controls("OptVer" & N).TabIndex = 0

                Controls("CmdMea" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdMea" & N).Visible = False
                Controls("CmdMea" & N).TabIndex = 0
            End If
            If N <= 10 Then
                ' OptDpt covers 0 to 10 in FramDept. The nested check limits OptItem in
                ' FrameItemType to 0 to 8 within the same passes.
                FramDept.Controls("OptDpt" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDept.Controls("OptDpt" & N).Visible = False
                FramDept.Controls("OptDpt" & N).TabIndex = 0
                If N <= 8 Then
                    FrameItemType.Controls("OptItem" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                    FrameItemType.Controls("OptItem" & N).Visible = False
                    FrameItemType.Controls("OptItem" & N).TabIndex = 0
                End If
            End If
            If N <= 20 Then
                ' OptNbr covers indices 0 to 20.
                FramNbr.Controls("OptNbr" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramNbr.Controls("OptNbr" & N).Visible = False
                FramNbr.Controls("OptNbr" & N).TabIndex = 0

                FramDocKind.Controls("OptDocKind" & N).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & N).Visible = False
                FramDocKind.Controls("OptDocKind" & N).TabIndex = 0
            End If
        Next
        ' From here on each control is a named field rather than a string lookup, so a missing one
        ' fails at compile time instead of at run time.
        CmdPrt.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0

        CmdPrtA.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0

        CmdDocKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0

        CmdDo.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0

        CmdHiLowRtn.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0

        CmdJalrinex.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0

        CmdPiOdr.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0

        CmdToWord.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0

        ChkToDbs.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0

        ChkToDes.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0

        CmdPict.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0

        CmdItmCsRec.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdPrtSend.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0

        CmdPrtMore.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0

        CmdReturn.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0

        ' CmdSameNo0 and CmdSameNo1 are hidden both before and after the font change. The end
        ' state is the same as a single assignment.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0

        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        CmdAray0.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0

        CmdAray2.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Hiding a frame hides everything inside it. The options inside were also hidden
        ' individually in the loop, so showing a frame alone does not reveal its options.
        FramBnd.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0

        FramDci.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0

        FramDes.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        FramKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0

        FramNbr.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0

        FramIndex.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0

        FramOmk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0

        FramPage.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0

        FramPaper.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0

        FramDocKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0

        FrameAcnt.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0

        FrameStk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0

        FramVer.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0

        FramWord.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0

        FramPrtKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0

        FramPiCsRec.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        FrameStdPk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        ' OptStdPk and OptNoStd are reached as form fields, so they are reset here rather than
        ' through FrameStdPk's collection in the loop.
        OptStdPk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        ' CmdItmCsRec receives the same three settings already applied above, so its final state
        ' does not depend on this repeat.
        CmdItmCsRec.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        CmdItemType.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids are not treated alike: DGd1 gets all three settings, DGd9 keeps its current
        ' font, and DGd3 keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", ProSinMdl01.FontRate * 9)

        DGd9.Visible = False
        DGd9.TabIndex = 0

        DGd3.Visible = False
        DGd3.Font = New Font("細明體", ProSinMdl01.FontRate * 9)

        ' Unlike the other controls, the two navigation prompts get a hand cursor and fixed prompt
        ' text on every call, regardless of FormBgn. They stay hidden until other code shows them.
        CmdNextStep.Visible = False
        CmdNextStep.Cursor = Cursors.Hand
        CmdNextStep.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdNextStep.Text = "如看好了, 請點此1或2下到下一步"

        CmdNextPage.Visible = False
        CmdNextPage.Cursor = Cursors.Hand
        CmdNextPage.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdNextPage.Text = "如看好了, 請點此到下一頁"
    End Sub
End Class
