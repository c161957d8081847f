' Puts the form's controls back into a hidden, neutral state. Each control handled here gets a new
' font sized by FontRate, is hidden, and has TabIndex set to 0; most of the numbered families also
' have their Text cleared when FormBgn is "Y". One loop from 0 to 110 reaches the numbered
' families by building each control's name from a prefix and the counter, and each family has its
' own upper bound. After the loop, named buttons, frames, option buttons and grids are handled one
' at a time. The string lookups need every generated name to exist in the collection searched,
' because a missing name returns Nothing and the property assignment then throws.
Imports ADODB
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form
    'Sub Control Name Hide

    Sub ControlHide()
        ' CI is an Integer (the % suffix). It serves as the loop counter and as the numeric suffix
        ' of every generated control name.
        Dim CI%


        ' The loop goes up to 110 because that is the largest bound used (Label1, Text1, Text4,
        ' Label4, Text8). Smaller families stop at their own If guards. For example, at CI = 7 the
        ' Cmd0, Cmd1, Cmd4 and LblExp controls are processed, but Cmd2, LblNbr, TxtNbr, CmdOdQtSt
        ' and CmdReturn are skipped because 7 is greater than their bounds.
        For CI = 0 To 110
            ' Names are joined with no padding or separator, so the prefix digit and the index run
            ' together. At CI = 3 this gives "Cmd03", and at CI = 12 it gives "Cmd012". The Cmd0
            ' family covers indices 0 to 20, which is 21 buttons.
            If CI <= 20 Then
                ' A new Font object is built for every control on every call. Its size is 9 points
                ' times FontRate, so a FontRate of 1.25 gives 11.25 points.
                Controls("Cmd0" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd0" & CI).Visible = False
                Controls("Cmd0" & CI).TabIndex = 0
                ' Text is cleared only when FormBgn equals "Y". For any other value the existing
                ' captions stay, and the control is only hidden and restyled.
                If FormBgn = "Y" Then Controls("Cmd0" & CI).Text = ""
            End If

            If CI <= 20 Then
                ' Cmd1 uses the same bound as Cmd0, so at CI = 0 the lookup is "Cmd10" and at CI =
                ' 20 it is "Cmd120".
                Controls("Cmd1" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd1" & CI).Visible = False
                Controls("Cmd1" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & CI).Text = ""
            End If

            ' Cmd2 and LblNbr share the bound 5, so both families are handled in one block for
            ' indices 0 to 5.
            If CI <= 5 Then
                Controls("Cmd2" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd2" & CI).Visible = False
                Controls("Cmd2" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & CI).Text = ""

                Controls("LblNbr" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("LblNbr" & CI).Visible = False
                Controls("LblNbr" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & CI).Text = ""
            End If
            If CI <= 10 Then
                ' Cmd4 covers indices 0 to 10.
                Controls("Cmd4" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Cmd4" & CI).Visible = False
                Controls("Cmd4" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd4" & CI).Text = ""
            End If

            If CI <= 5 Then
                ' TxtNbr covers indices 0 to 5, the same range as LblNbr.
                Controls("TxtNbr" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("TxtNbr" & CI).Visible = False
                Controls("TxtNbr" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & CI).Text = ""
            End If
            If CI <= 20 Then
                Controls("LblExp" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("LblExp" & CI).Visible = False
                Controls("LblExp" & CI).TabIndex = 0
                ' LblExp labels are the only loop family whose ForeColor is also reset. The color
                ' goes back to blue on every call, whatever the value of FormBgn.
                Controls("LblExp" & CI).ForeColor = Color.Blue
                If FormBgn = "Y" Then Controls("LblExp" & CI).Text = ""
            End If
            If CI <= 3 Then
                ' CmdOdQtSt covers indices 0 to 3.
                Controls("CmdOdQtSt" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("CmdOdQtSt" & CI).Visible = False
                Controls("CmdOdQtSt" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & CI).Text = ""
            End If
            If CI <= 5 Then
                ' CmdReturn0 to CmdReturn5 are looked up by name. The separate CmdReturn button is
                ' handled after the loop.
                Controls("CmdReturn" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("CmdReturn" & CI).Visible = False
                Controls("CmdReturn" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & CI).Text = ""
            End If

            ' The loop never goes past 110, so this guard is always true and Label1 is handled on
            ' every pass, from "Label10" through "Label1110".
            If CI <= 110 Then
                Controls("Label1" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Label1" & CI).Visible = False
                Controls("Label1" & CI).TabIndex = 0
                ' TabStop is turned off for Label1 controls, so Tab skips them until some other
                ' code turns it back on.
                Controls("Label1" & CI).TabStop = False
                If FormBgn = "Y" Then Controls("Label1" & CI).Text = ""
            End If
            If CI <= 40 Then
                Controls("Label3" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Label3" & CI).Visible = False
                Controls("Label3" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & CI).Text = ""
            End If
            If CI <= 110 Then
                Controls("Text1" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text1" & CI).Visible = False
                Controls("Text1" & CI).TabIndex = 0
                ' Text1 boxes also lose TabStop here, unlike Text4 in the same block, which keeps
                ' its current TabStop value.
                Controls("Text1" & CI).TabStop = False

                Controls("Text4" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text4" & CI).Visible = False
                Controls("Text4" & CI).TabIndex = 0
                ' Text1 and Text4 are cleared together under one FormBgn check, because they share
                ' the range 0 to 110.
                If FormBgn = "Y" Then
                    Controls("Text1" & CI).Text = ""
                    Controls("Text4" & CI).Text = ""
                End If
            End If
            If CI <= 110 Then
                ' Label4 covers all indices 0 to 110, like Label1, but its TabStop is left
                ' unchanged.
                Controls("Label4" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Label4" & CI).Visible = False
                Controls("Label4" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label4" & CI).Text = ""
            End If
            If CI <= 10 Then
                ' Label5 covers indices 0 to 10.
                Controls("Label5" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Label5" & CI).Visible = False
                Controls("Label5" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & CI).Text = ""
            End If



            If CI <= 50 Then
                ' Label2 and Text2 are paired over indices 0 to 50. Both are cleared when FormBgn
                ' is "Y".
                Controls("Label2" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Label2" & CI).Visible = False
                Controls("Label2" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label2" & CI).Text = ""

                Controls("Text2" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text2" & CI).Visible = False
                Controls("Text2" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & CI).Text = ""
            End If
            If CI <= 40 Then
                ' Text3 covers indices 0 to 40, the same range as Label3.
                Controls("Text3" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text3" & CI).Visible = False
                Controls("Text3" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & CI).Text = ""
            End If

            If CI <= 20 Then
                ' Text5 stops at 20, Text6 at 25 and Text7 at 30, so each is guarded separately
                ' even though the three blocks look alike.
                Controls("Text5" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text5" & CI).Visible = False
                Controls("Text5" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & CI).Text = ""
            End If
            If CI <= 25 Then
                Controls("Text6" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text6" & CI).Visible = False
                Controls("Text6" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & CI).Text = ""
            End If
            If CI <= 30 Then
                Controls("Text7" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text7" & CI).Visible = False
                Controls("Text7" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & CI).Text = ""
            End If

            If CI <= 110 Then
                ' Text8 covers the full range 0 to 110.
                Controls("Text8" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("Text8" & CI).Visible = False
                Controls("Text8" & CI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & CI).Text = ""
            End If

            If CI <= 5 Then
                ' Option buttons are looked up through their frame's own Controls collection. A
                ' control placed inside a container belongs to that container's collection, not
                ' the form's. The OptWord options get a new font and are hidden, but their
                ' TabIndex is not reset. No frame option has its Text cleared.
                FramWord.Controls("OptWord" & CI).Font = New Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & CI).Visible = False
            End If
            If CI <= 4 Then
                ' OptDocKind, OptDci and OptIndex share the bound 4. OptDocKind indices 0 to 4 are
                ' set here and set again with the same values in the block with bound 20 further
                ' down.
                FramDocKind.Controls("OptDocKind" & CI).Font = New Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & CI).Visible = False
                FramDocKind.Controls("OptDocKind" & CI).TabIndex = 0
                FramDci.Controls("OptDci" & CI).Font = New Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & CI).Visible = False
                FramDci.Controls("OptDci" & CI).TabIndex = 0
                FramIndex.Controls("OptIndex" & CI).Font = New Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & CI).Visible = False
                FramIndex.Controls("OptIndex" & CI).TabIndex = 0
            End If
            If CI <= 3 Then
                ' OptDes covers indices 0 to 3 inside FramDes.
                FramDes.Controls("OptDes" & CI).Font = New Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & CI).Visible = False
                FramDes.Controls("OptDes" & CI).TabIndex = 0
            End If
            If CI <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec cover indices 0 to 2. The OptPSRec controls are
                ' found inside FramPiCsRec, so the name prefix and the frame name differ.
                FramPage.Controls("OptPage" & CI).Font = New Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & CI).Visible = False
                FramPage.Controls("OptPage" & CI).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & CI).Font = New Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & CI).Visible = False
                FramPrtKind.Controls("OptPrtKind" & CI).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & CI).Font = New Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & CI).Visible = False
                FramPiCsRec.Controls("OptPSRec" & CI).TabIndex = 0
            End If

            ' The CI > 0 test means these four families start at 1. Only indices 1 and 2 are
            ' looked up, such as "OptBnd1" and "OptBnd2", so index 0 is never asked for.
            If CI > 0 And CI <= 2 Then
                FramBnd.Controls("OptBnd" & CI).Font = New Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & CI).Visible = False
                FramBnd.Controls("OptBnd" & CI).TabIndex = 0
                FramOmk.Controls("OptOmk" & CI).Font = New Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & CI).Visible = False
                FramOmk.Controls("OptOmk" & CI).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & CI).Font = New Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & CI).Visible = False
                FrameAcnt.Controls("OptAcnt" & CI).TabIndex = 0
                FrameStk.Controls("OptStk" & CI).Font = New Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & CI).Visible = False
                FrameStk.Controls("OptStk" & CI).TabIndex = 0
            End If
            If CI <= 1 Then
                ' This block covers indices 0 and 1. OptPaper, OptSign and OptVer are looked up
                ' inside their frames, while CmdMea is looked up in the form's collection.
                FramPaper.Controls("OptPaper" & CI).Font = New Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & CI).Visible = False
                FramPaper.Controls("OptPaper" & CI).TabIndex = 0

                FramSign.Controls("OptSign" & CI).Font = New Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & CI).Visible = False
                FramSign.Controls("OptSign" & CI).TabIndex = 0

                FramVer.Controls("OptVer" & CI).Font = New Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & CI).Visible = False
                FramVer.Controls("OptVer" & CI).TabIndex = 0

                Controls("CmdMea" & CI).Font = New Font("細明體", 9 * FontRate)
                Controls("CmdMea" & CI).Visible = False
                Controls("CmdMea" & CI).TabIndex = 0
            End If

            If CI <= 10 Then
                ' OptDpt covers 0 to 10 inside FramDept. The nested check limits OptItem in
                ' FrameItemType to 0 to 8 within the same pass, so at CI = 9 or 10 only OptDpt is
                ' touched.
                FramDept.Controls("OptDpt" & CI).Font = New Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & CI).Visible = False
                FramDept.Controls("OptDpt" & CI).TabIndex = 0
                If CI <= 8 Then
                    FrameItemType.Controls("OptItem" & CI).Font = New Font("細明體", 9 * FontRate)
                    FrameItemType.Controls("OptItem" & CI).Visible = False
                    FrameItemType.Controls("OptItem" & CI).TabIndex = 0

                End If
            End If
            If CI <= 20 Then
                ' OptNbr covers indices 0 to 20. OptDocKind is also handled here up to 20, so its
                ' indices 5 to 20 are reached only in this block.
                FramNbr.Controls("OptNbr" & CI).Font = New Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & CI).Visible = False
                FramNbr.Controls("OptNbr" & CI).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & CI).Font = New Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & CI).Visible = False
                FramDocKind.Controls("OptDocKind" & CI).TabIndex = 0
            End If
        Next
        ' After the loop, controls with fixed names get the same font, hiding and TabIndex reset,
        ' but no text clearing. These are referenced directly as form members, so they do not
        ' depend on which container holds them.
        CmdPrt.Font = New Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", 9 * FontRate)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        ' CmdSave, CmdDo, CmdEnd and CmdEsc are reset here as well.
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

        ' The check boxes ChkToDbs and ChkToDes are hidden and restyled but not unchecked, so
        ' their Checked state carries over.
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

        ' CmdReturn is a separate member from the CmdReturn0 to CmdReturn5 controls that the loop
        ' looks up by name.
        CmdReturn.Font = New Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        ' CmdSameNo0 and CmdSameNo1 each have Visible set to False twice, which gives the same end
        ' state as doing it once.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", 9 * FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", 9 * FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        ' CmdAray0 to CmdAray4 are numbered but are reset one by one as direct members rather than
        ' through the loop.
        CmdAray0.Font = New Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        CmdAray3.Font = New Font("細明體", 9 * FontRate)
        CmdAray3.Visible = False
        CmdAray3.TabIndex = 0
        CmdAray4.Font = New Font("細明體", 9 * FontRate)
        CmdAray4.Visible = False
        CmdAray4.TabIndex = 0
        ' The frames themselves are hidden here. Their option buttons already had Visible set to
        ' False in the loop, so showing a frame later does not show its options unless they are
        ' shown too.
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
        ' FramDocKind holds the OptDocKind buttons reset in two separate loop blocks.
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

        ''FramWord OptWord
        FramWord.Font = New Font("細明體", 9 * FontRate)
        ' FramWord is hidden after its OptWord children were hidden in the loop.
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

        ' FrameStdPk and its options OptStdPk and OptNoStd are unnumbered, so they are reset by
        ' name here. Their Checked state is left as it is.
        FrameStdPk.Font = New Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        OptStdPk.Font = New Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        ' FrameDelivery and its options OptFcty and OptWhouse are reset the same way, and their
        ' selections are also left as they are.
        FrameDelivery.Font = New Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        OptFcty.Font = New Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0

        OptWhouse.Font = New Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        ' FrameItemType is the container whose OptItem children, indices 0 to 8, were reset in the
        ' loop.
        FrameItemType.Font = New Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        ' CmdItmCsRec was already reset earlier with identical values, so this repeat changes
        ' nothing.
        CmdItmCsRec.Font = New Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0

        ' CmdItemType gets the same reset as the other named buttons.
        CmdItemType.Font = New Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0


        ' DGd1 gets all three settings. The font is assigned after hiding, and the order of these
        ' assignments does not change the result.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", 9 * FontRate)
        ' DGd9 is hidden and has TabIndex reset, but its font is left as it is.
        DGd9.Visible = False
        DGd9.TabIndex = 0

        ' DGd3 is hidden and gets the scaled font, but its TabIndex is left unchanged.
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", 9 * FontRate)
    End Sub '==ControlHide
End Class
