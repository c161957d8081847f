' Puts the form's controls back into a hidden, uniformly styled state. Each control it touches
' gets a new font of the same family, sized at FontRate times 9 points, is made invisible, and has
' its TabIndex set to 0. When FormBgn equals "Y", the text of most of them is emptied as well.
' Numbered families are reached by building each name from a prefix and the loop counter and
' looking it up by string, either in the form's own Controls or, for option buttons, in the
' Controls of the frame that holds them. Controls with fixed names are then reset one by one
' through their fields after the loop. Apart from the controls themselves, the only form state
' read is FontRate and FormBgn, so both must be set before the call.
Imports System.Drawing.Printing
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Public Sub ControlHide()
        For I As Int32 = 0 To 110
            If I <= 9 Then
                Controls("Cmd0" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Cmd0" & I).Visible = False
                Controls("Cmd0" & I).TabIndex = 0
                ' Text is cleared only when FormBgn is exactly "Y". For any other value a hidden
                ' control keeps the text it held and shows that same text if it is made visible
                ' again.
                If FormBgn = "Y" Then Controls("Cmd0" & I).Text = ""
            End If
            If I <= 20 Then
                ' The counter is appended to "Cmd1", so I = 0 gives "Cmd10", I = 12 gives "Cmd112"
                ' and I = 20 gives "Cmd120". The same rule yields one-, two- and three-character
                ' endings from a single prefix.
                Controls("Cmd1" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Cmd1" & I).Visible = False
                Controls("Cmd1" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If
            If I <= 5 Then
                ' Cmd2 and LblNbr share the bound 5, so Cmd20 to Cmd25 and LblNbr0 to LblNbr5 are
                ' reset on the same passes. TxtNbr0 to TxtNbr5 in the next block use that bound
                ' too.
                Controls("Cmd2" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Cmd2" & I).Visible = False
                Controls("Cmd2" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & I).Text = ""
                Controls("LblNbr" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("LblNbr" & I).Visible = False
                Controls("LblNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & I).Text = ""
            End If
            If I <= 5 Then
                Controls("TxtNbr" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("TxtNbr" & I).Visible = False
                Controls("TxtNbr" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & I).Text = ""
            End If
            If I <= 20 Then
                Controls("LblExp" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("LblExp" & I).Visible = False
                Controls("LblExp" & I).TabIndex = 0
                ' LblExp is the only family in the loop whose ForeColor is also reset, to blue, on
                ' every call, whatever colour it had been given before.
                Controls("LblExp" & I).ForeColor = System.Drawing.Color.Blue
                If FormBgn = "Y" Then Controls("LblExp" & I).Text = ""
            End If
            If I <= 3 Then
                ' CmdOdQtSt covers indexes 0 to 3 and CmdReturn, below, covers 0 to 5. Both follow
                ' the same hide, font and text-clearing steps as the Cmd families above.
                Controls("CmdOdQtSt" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("CmdOdQtSt" & I).Visible = False
                Controls("CmdOdQtSt" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & I).Text = ""
            End If
            If I <= 5 Then
                Controls("CmdReturn" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("CmdReturn" & I).Visible = False
                Controls("CmdReturn" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & I).Text = ""
            End If
            ' The bound 110 equals the loop's upper limit, so this test holds on every pass and
            ' Label10 through Label1100 are all reset. For I = 100 the key is "Label1100".
            If I <= 110 Then
                Controls("Label1" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Label1" & I).Visible = False
                Controls("Label1" & I).TabIndex = 0
                ' Label1 and Text1 are the only looked-up families that also get TabStop turned
                ' off. The Tab key skips them when they are shown later, unless TabStop is set
                ' again.
                Controls("Label1" & I).TabStop = False
                If FormBgn = "Y" Then Controls("Label1" & I).Text = ""
            End If
            If I <= 40 Then
                Controls("Label3" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Label3" & I).Visible = False
                Controls("Label3" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & I).Text = ""
            End If
            If I <= 110 Then
                Controls("Text1" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text1" & I).Visible = False
                Controls("Text1" & I).TabIndex = 0

                Controls("Text1" & I).TabStop = False
                ' Text4 is reset alongside Text1 for all 111 indexes but keeps its TabStop
                ' setting. Both texts are cleared together under the single FormBgn test below.
                Controls("Text4" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text4" & I).Visible = False
                Controls("Text4" & I).TabIndex = 0

                If FormBgn = "Y" Then
                    Controls("Text1" & I).Text = ""
                    Controls("Text4" & I).Text = ""
                End If
            End If
            If I <= 110 Then
                ' Label4 and, further down, Text8 also use the full range of 0 to 110, so their
                ' conditions never exclude a pass.
                Controls("Label4" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Label4" & I).Visible = False
                Controls("Label4" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label4" & I).Text = ""
            End If
            If I <= 10 Then
                Controls("Label5" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Label5" & I).Visible = False
                Controls("Label5" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & I).Text = ""
            End If
            If I <= 50 Then
                ' Label2 and Text2 are paired over indexes 0 to 50, 51 controls each, and each
                ' text is cleared under its own FormBgn test.
                Controls("Label2" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Label2" & I).Visible = False
                Controls("Label2" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label2" & I).Text = ""

                Controls("Text2" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text2" & I).Visible = False
                Controls("Text2" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & I).Text = ""
            End If
            If I <= 40 Then
                ' Text3, Text5, Text6 and Text7 each have their own bound of 40, 20, 25 and 30.
                ' For I = 26, only Text3 and Text7 of these four are still reset, and from I = 41
                ' on none of them is.
                Controls("Text3" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text3" & I).Visible = False
                Controls("Text3" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & I).Text = ""
            End If
            If I <= 20 Then
                Controls("Text5" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text5" & I).Visible = False
                Controls("Text5" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Controls("Text6" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text6" & I).Visible = False
                Controls("Text6" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & I).Text = ""
            End If
            If I <= 30 Then
                Controls("Text7" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text7" & I).Visible = False
                Controls("Text7" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & I).Text = ""
            End If
            If I <= 110 Then
                Controls("Text8" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("Text8" & I).Visible = False
                Controls("Text8" & I).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & I).Text = ""
            End If
            If I <= 5 Then
                ' Option buttons sit inside frames, and the string lookup does not search nested
                ' containers, so each one is fetched through its frame's own Controls. OptWord0 to
                ' OptWord5 get a font and are hidden, but unlike the other options they keep their
                ' TabIndex.
                FramWord.Controls("OptWord" & I).Font = New Font("細明體", (FontRate * 9))
                FramWord.Controls("OptWord" & I).Visible = False
            End If
            If I <= 4 Then
                ' OptDocKind0 to OptDocKind4 are reset here and again in the I <= 20 block further
                ' down, which leaves them in the same state. OptDci and OptIndex in this block
                ' also run from 0 to 4.
                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", (FontRate * 9))
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
                FramDci.Controls("OptDci" & I).Font = New Font("細明體", (FontRate * 9))
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0
                FramIndex.Controls("OptIndex" & I).Font = New Font("細明體", (FontRate * 9))
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            If I <= 3 Then
                FramDes.Controls("OptDes" & I).Font = New Font("細明體", (FontRate * 9))
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            If I <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec run from 0 to 2. OptPSRec is looked up in
                ' FramPiCsRec, so its prefix does not follow the frame's name.
                FramPage.Controls("OptPage" & I).Font = New Font("細明體", (FontRate * 9))
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & I).Font = New Font("細明體", (FontRate * 9))
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & I).Font = New Font("細明體", (FontRate * 9))
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
                If I <= 1 Then
                    ' OptRmk0 and OptRmk1 are reset here and again in the I <= 1 block below, with
                    ' the same result either way.
                    FrameRmk.Controls("OptRmk" & I).Font = New Font("細明體", (FontRate * 9))
                    FrameRmk.Controls("OptRmk" & I).Visible = False
                    FrameRmk.Controls("OptRmk" & I).TabIndex = 0
                End If
            End If
            ' These four option families start at index 1. I = 0 fails the first test and I = 3
            ' fails the second, so only the names ending in 1 and 2 are looked up, and no control
            ' ending in 0 has to exist in FramBnd, FramOmk, FrameAcnt or FrameStk.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New Font("細明體", (FontRate * 9))
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New Font("細明體", (FontRate * 9))
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & I).Font = New Font("細明體", (FontRate * 9))
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
                FrameStk.Controls("OptStk" & I).Font = New Font("細明體", (FontRate * 9))
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If
            If I <= 1 Then
                ' This block covers indexes 0 and 1 only. CmdMea0 and CmdMea1 are found in the
                ' form's Controls, while the option buttons come from their frames.
                FramPaper.Controls("OptPaper" & I).Font = New Font("細明體", (FontRate * 9))
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0
                FramSign.Controls("OptSign" & I).Font = New Font("細明體", (FontRate * 9))
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0
                FramVer.Controls("OptVer" & I).Font = New Font("細明體", (FontRate * 9))
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0
                Controls("CmdMea" & I).Font = New Font("細明體", (FontRate * 9))
                Controls("CmdMea" & I).Visible = False
                Controls("CmdMea" & I).TabIndex = 0

                FrameRmk.Controls("OptRmk" & I).Font = New Font("細明體", (FontRate * 9))
                FrameRmk.Controls("OptRmk" & I).Visible = False
                FrameRmk.Controls("OptRmk" & I).TabIndex = 0
            End If
            If I <= 10 Then
                ' OptDpt runs from 0 to 10 in FramDept, and the nested test limits OptItem in
                ' FrameItemType to 0 through 8.
                FramDept.Controls("OptDpt" & I).Font = New Font("細明體", (FontRate * 9))
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New Font("細明體", (FontRate * 9))
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If
            If I <= 20 Then
                ' OptNbr0 to OptNbr20 are reset here. OptDocKind also runs to 20 in this block,
                ' covering indexes 5 to 20 in addition to the 0 to 4 handled earlier.
                FramNbr.Controls("OptNbr" & I).Font = New Font("細明體", (FontRate * 9))
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0

                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", (FontRate * 9))
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next I


        ' From here on, controls are reached through their fields rather than by name, so these
        ' lines do not depend on the Name strings following any prefix-and-index pattern.
        CmdPrt.Font = New Font("細明體", (FontRate * 9))
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", (FontRate * 9))
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", (FontRate * 9))
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New Font("細明體", (FontRate * 9))
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", (FontRate * 9))
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", (FontRate * 9))
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New Font("細明體", (FontRate * 9))
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Font("細明體", (FontRate * 9))
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", (FontRate * 9))
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", (FontRate * 9))
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", (FontRate * 9))
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New Font("細明體", (FontRate * 9))
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", (FontRate * 9))
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", (FontRate * 9))
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", (FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Font("細明體", (FontRate * 9))
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", (FontRate * 9))
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        CmdReturn.Font = New Font("細明體", (FontRate * 9))
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", (FontRate * 9))
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", (FontRate * 9))
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0

        CmdAray0.Font = New Font("細明體", (FontRate * 9))
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", (FontRate * 9))
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", (FontRate * 9))
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Each frame is hidden as well as the option buttons reset inside it during the loop. A
        ' child whose own Visible is False stays hidden even when its frame is shown again, so
        ' showing a frame does not by itself bring its options back.
        FramBnd.Font = New Font("細明體", (FontRate * 9))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", (FontRate * 9))
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", (FontRate * 9))
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", (FontRate * 9))
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", (FontRate * 9))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", (FontRate * 9))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", (FontRate * 9))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FrameRmk.Font = New Font("細明體", (FontRate * 9))
        FrameRmk.Visible = False
        FrameRmk.TabIndex = 0
        FramPage.Font = New Font("細明體", (FontRate * 9))
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", (FontRate * 9))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0


        FramDocKind.Font = New Font("細明體", (FontRate * 9))
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0

        FramSign.Font = New Font("細明體", (FontRate * 9))
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", (FontRate * 9))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", (FontRate * 9))
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", (FontRate * 9))
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New Font("細明體", (FontRate * 9))
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", (FontRate * 9))
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", (FontRate * 9))
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0

        FramDept.Font = New Font("細明體", (FontRate * 9))
        FramDept.Visible = False
        FramDept.TabIndex = 0
        FrameStdPk.Font = New Font("細明體", (FontRate * 9))
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' These option buttons have fixed names, are not part of any numbered family, and are
        ' reset directly like the frames and buttons above.
        OptStdPk.Font = New Font("細明體", (FontRate * 9))
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", (FontRate * 9))
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        FrameDelivery.Font = New Font("細明體", (FontRate * 9))
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", (FontRate * 9))
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", (FontRate * 9))
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        FrameItemType.Font = New Font("細明體", (FontRate * 9))
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", (FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", (FontRate * 9))
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids are not handled alike: DGd1 gets all three settings, DGd9 keeps its font, and
        ' DGd3 keeps its TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", (FontRate * 9))
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", (FontRate * 9))
    End Sub
End Class
