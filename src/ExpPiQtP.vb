' ControlHide returns the form's controls to a hidden, uniform state. It looks each one up by a
' name prefix plus an index, or uses its field directly. It gives each control the named font
' family at FontRate times 9 points, hides it and sets its TabIndex to 0. It also blanks the text
' of most of them when FormBgn is "Y". The routine reads FontRate and FormBgn but never assigns
' them, so both must hold their intended values before it runs. At the end it prepares the two
' next-step buttons with fixed prompt text and a hand cursor, still hidden.
Partial Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control names are built as strings, so the shown code does not check that any of them exist.
    ''' The form's Controls collection returns Nothing for a name it cannot find. The property
    ''' access that follows then throws NullReferenceException, so each name built here must match a
    ''' control that actually exists under that parent.
    ''' </summary>
    Sub ControlHide()
        '
        'Control hide, use string style
        '
        Dim K As Integer

        ' The loop runs K from 0 to 110 because 110 is the largest index any group uses (Label1,
        ' Text1, Text4, Label4, Text8). Each If below caps K at its own group's upper index, so a
        ' group whose limit is 5 is handled only for K = 0 to 5. Raising one group's count means
        ' raising its guard, and raising this bound if the new count exceeds 110.
        For K = 0 To 110
            ' The name is the prefix joined to K with no padding. K = 3 gives "Cmd03" here, and
            ' the Cmd1 group below turns K = 5 into "Cmd15" and K = 15 into "Cmd115". Indexes
            ' therefore run 0 to 9 here and 0 to 20 there, and the two groups never produce the
            ' same name.
            If K <= 9 Then
                Controls("Cmd0" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd0" & K).Visible = False
                Controls("Cmd0" & K).TabIndex = 0
                ' Text is cleared only when FormBgn is "Y". On any other value the old text stays,
                ' so a control shown again later still displays what it held before this call.
                If FormBgn = "Y" Then
                    Controls("Cmd0" & K).Text = ""
                End If
            End If

            If K <= 20 Then
                Controls("Cmd1" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd1" & K).Visible = False
                Controls("Cmd1" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Cmd1" & K).Text = ""
                End If
            End If

            If K <= 5 Then
                Controls("Cmd2" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd2" & K).Visible = False
                Controls("Cmd2" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Cmd2" & K).Text = ""
                End If

                ' LblNbr and TxtNbr share the 0 to 5 range. They are handled in separate blocks
                ' with the same guard, so changing one range does not change the other.
                Controls("LblNbr" & K).Font = New Font("細明體", FontRate * 9)
                Controls("LblNbr" & K).Visible = False
                Controls("LblNbr" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("LblNbr" & K).Text = ""
                End If
            End If

            If K <= 5 Then
                Controls("TxtNbr" & K).Font = New Font("細明體", FontRate * 9)
                Controls("TxtNbr" & K).Visible = False
                Controls("TxtNbr" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("TxtNbr" & K).Text = ""
                End If
            End If

            If K <= 20 Then
                Controls("LblExp" & K).Font = New Font("細明體", FontRate * 9)
                Controls("LblExp" & K).Visible = False
                Controls("LblExp" & K).TabIndex = 0
                ' The blue ForeColor is applied on every call, not only when FormBgn is "Y", so
                ' any colour set elsewhere while these labels were shown is reset here.
                Controls("LblExp" & K).ForeColor = Color.Blue
                If FormBgn = "Y" Then
                    Controls("LblExp" & K).Text = ""
                End If
            End If

            If K <= 3 Then
                Controls("CmdOdQtSt" & K).Font = New Font("細明體", FontRate * 9)
                Controls("CmdOdQtSt" & K).Visible = False
                Controls("CmdOdQtSt" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("CmdOdQtSt" & K).Text = ""
                End If
            End If
            If K <= 5 Then
                Controls("CmdReturn" & K).Font = New Font("細明體", FontRate * 9)
                Controls("CmdReturn" & K).Visible = False
                Controls("CmdReturn" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("CmdReturn" & K).Text = ""
                End If
            End If

            ' This guard is always true inside the loop. K = 0 gives "Label10" and K = 110 gives
            ' "Label1110", so the full set is 111 labels.
            If K <= 110 Then
                Controls("Label1" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Label1" & K).Visible = False
                Controls("Label1" & K).TabIndex = 0
                ' Label1 and Text1 also lose TabStop. Even after they are shown again, the Tab key
                ' skips them until TabStop is set back to True.
                Controls("Label1" & K).TabStop = False
                If FormBgn = "Y" Then
                    Controls("Label1" & K).Text = ""
                End If
            End If
            If K <= 40 Then
                Controls("Label3" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Label3" & K).Visible = False
                Controls("Label3" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label3" & K).Text = ""
                End If
            End If
            If K <= 110 Then
                Controls("Text1" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text1" & K).Visible = False
                Controls("Text1" & K).TabIndex = 0
                Controls("Text1" & K).TabStop = False
                ' Text4 shares Text1's range of 0 to 110 but keeps its TabStop setting. Both are
                ' blanked together under the same FormBgn test.
                Controls("Text4" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text4" & K).Visible = False
                Controls("Text4" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text1" & K).Text = ""
                    Controls("Text4" & K).Text = ""
                End If
            End If

            If K <= 110 Then
                Controls("Label4" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Label4" & K).Visible = False
                Controls("Label4" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label4" & K).Text = ""
                End If
            End If
            If K <= 10 Then
                Controls("Label5" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Label5" & K).Visible = False
                Controls("Label5" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label5" & K).Text = ""
                End If
            End If

            ' Label2 and Text2 both span 0 to 50. Each is cleared under its own FormBgn test
            ' inside the shared guard.
            If K <= 50 Then
                Controls("Label2" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Label2" & K).Visible = False
                Controls("Label2" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label2" & K).Text = ""
                End If
                Controls("Text2" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text2" & K).Visible = False
                Controls("Text2" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text2" & K).Text = ""
                End If
            End If

            If K <= 40 Then
                Controls("Text3" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text3" & K).Visible = False
                Controls("Text3" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text3" & K).Text = ""
                End If
            End If

            If K <= 20 Then
                Controls("Text5" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text5" & K).Visible = False
                Controls("Text5" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text5" & K).Text = ""
                End If
            End If

            If K <= 25 Then
                Controls("Text6" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text6" & K).Visible = False
                Controls("Text6" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text6" & K).Text = ""
                End If
            End If

            If K <= 30 Then
                Controls("Text7" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text7" & K).Visible = False
                Controls("Text7" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text7" & K).Text = ""
                End If
            End If

            If K <= 110 Then
                Controls("Text8" & K).Font = New Font("細明體", FontRate * 9)
                Controls("Text8" & K).Visible = False
                Controls("Text8" & K).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text8" & K).Text = ""
                End If
            End If

            If K <= 5 Then
                ' Option buttons inside a frame are looked up through that frame's Controls
                ' collection, because the form's collection holds only its direct children. The
                ' OptWord buttons get only font and visibility, with no TabIndex reset and no text
                ' clearing.
                FramWord.Controls("OptWord" & K).Font = New Font("細明體", FontRate * 9)
                FramWord.Controls("OptWord" & K).Visible = False
            End If

            ' OptDocKind is also handled in the K <= 20 block below, so indexes 0 to 4 receive the
            ' same three settings twice, which leaves the same final state.
            If K <= 4 Then
                FramDocKind.Controls("OptDocKind" & K).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls("OptDocKind" & K).Visible = False
                FramDocKind.Controls("OptDocKind" & K).TabIndex = 0
                FramDci.Controls("OptDci" & K).Font = New Font("細明體", FontRate * 9)
                FramDci.Controls("OptDci" & K).Visible = False
                FramDci.Controls("OptDci" & K).TabIndex = 0
                FramIndex.Controls("OptIndex" & K).Font = New Font("細明體", FontRate * 9)
                FramIndex.Controls("OptIndex" & K).Visible = False
                FramIndex.Controls("OptIndex" & K).TabIndex = 0
            End If

            If K <= 3 Then
                FramDes.Controls("OptDes" & K).Font = New Font("細明體", FontRate * 9)
                FramDes.Controls("OptDes" & K).Visible = False
                FramDes.Controls("OptDes" & K).TabIndex = 0
            End If

            If K <= 2 Then
                FramPage.Controls("OptPage" & K).Font = New Font("細明體", FontRate * 9)
                FramPage.Controls("OptPage" & K).Visible = False
                FramPage.Controls("OptPage" & K).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & K).Font = New Font("細明體", FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & K).Visible = False
                FramPrtKind.Controls("OptPrtKind" & K).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & K).Font = New Font("細明體", FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & K).Visible = False
                FramPiCsRec.Controls("OptPSRec" & K).TabIndex = 0
            End If

            ' The K > 0 test makes these names start at 1, giving for example OptBnd1 and OptBnd2
            ' with no OptBnd0. VB's And evaluates both comparisons, which is harmless here.
            If K > 0 And K <= 2 Then
                FramBnd.Controls("OptBnd" & K).Font = New Font("細明體", FontRate * 9)
                FramBnd.Controls("OptBnd" & K).Visible = False
                FramBnd.Controls("OptBnd" & K).TabIndex = 0

                FramOmk.Controls("OptOmk" & K).Font = New Font("細明體", FontRate * 9)
                FramOmk.Controls("OptOmk" & K).Visible = False
                FramOmk.Controls("OptOmk" & K).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & K).Font = New Font("細明體", FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & K).Visible = False
                FrameAcnt.Controls("OptAcnt" & K).TabIndex = 0

                FrameStk.Controls("OptStk" & K).Font = New Font("細明體", FontRate * 9)
                FrameStk.Controls("OptStk" & K).Visible = False
                FrameStk.Controls("OptStk" & K).TabIndex = 0
            End If

            ' For K = 0 and 1 this reaches pairs such as OptPaper0 and OptPaper1.
            If K <= 1 Then
                FramPaper.Controls("OptPaper" & K).Font = New Font("細明體", FontRate * 9)
                FramPaper.Controls("OptPaper" & K).Visible = False
                FramPaper.Controls("OptPaper" & K).TabIndex = 0

                FramSign.Controls("OptSign" & K).Font = New Font("細明體", FontRate * 9)
                FramSign.Controls("OptSign" & K).Visible = False
                FramSign.Controls("OptSign" & K).TabIndex = 0

                FramVer.Controls("OptVer" & K).Font = New Font("細明體", FontRate * 9)
                FramVer.Controls("OptVer" & K).Visible = False
                FramVer.Controls("OptVer" & K).TabIndex = 0
                ' CmdMea0 and CmdMea1 are direct children of the form, unlike the framed option
                ' buttons in this block, so they go through the form's own Controls.
                Controls("CmdMea" & K).Font = New Font("細明體", FontRate * 9)
                Controls("CmdMea" & K).Visible = False
                Controls("CmdMea" & K).TabIndex = 0
            End If

            If K <= 10 Then
                FramDept.Controls("OptDpt" & K).Font = New Font("細明體", FontRate * 9)
                FramDept.Controls("OptDpt" & K).Visible = False
                FramDept.Controls("OptDpt" & K).TabIndex = 0

                ' OptItem stops at 8 while OptDpt runs to 10, so the nested guard keeps the lookup
                ' within FrameItemType's nine buttons, indexes 0 to 8.
                If K <= 8 Then
                    FrameItemType.Controls("OptItem" & K).Font = New Font("細明體", FontRate * 9)
                    FrameItemType.Controls("OptItem" & K).Visible = False
                    FrameItemType.Controls("OptItem" & K).TabIndex = 0
                End If
            End If
            '
            If K <= 20 Then
                FramNbr.Controls("OptNbr" & K).Font = New Font("細明體", FontRate * 9)
                FramNbr.Controls("OptNbr" & K).Visible = False
                FramNbr.Controls("OptNbr" & K).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & K).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls("OptDocKind" & K).Visible = False
                FramDocKind.Controls("OptDocKind" & K).TabIndex = 0
            End If
        Next K

        ' Controls with their own fields are set directly rather than by name. These lookups
        ' cannot miss, and the fields reach controls whatever their parent is.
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
        ' CmdReturn here is a separate control from CmdReturn0 to CmdReturn5 handled in the loop.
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
        CmdAray0.Font = New Font("細明體", FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0

        ' Hiding a frame hides all of its children. Each option button was also set invisible in
        ' the loop above, so showing a frame later does not bring back its options until each one
        ' is made visible again.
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
        FrameStdPk.Font = New Font("細明體", FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        ' OptStdPk, OptNoStd, OptFcty and OptWhouse are reached through their fields, so their
        ' parent frame does not matter for the lookup.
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
        FrameItemType.Font = New Font("細明體", FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        '
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", 9 * FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", 9 * FontRate)
        ' PanelBar is only hidden, while LabelBar also gets the scaled font.
        PanelBar.Visible = False
        LabelBar.Font = New Font("細明體", FontRate * 9)
        LabelBar.Visible = False
        '
        '
        CmdNextStep.Visible = False
        CmdNextStep.Cursor = Cursors.Hand
        CmdNextStep.Font = New Font("細明體", FontRate * 9)
        CmdNextStep.Text = "如看好了, 請點此1或2下到下一步"
        CmdNextPage.Visible = False
        CmdNextPage.Cursor = Cursors.Hand
        CmdNextPage.Font = New Font("細明體", FontRate * 9)
        CmdNextPage.Text = "如看好了, 請點此到下一頁"
        ' BtnVideo's text is blanked on every call, independent of FormBgn.
        BtnVideo.Visible = False
        BtnVideo.Font = New Font("細明體", FontRate * 9)
        BtnVideo.Text = ""
        '
    End Sub

End Class
