' Puts the controls of the ExpOdrP form into one shared hidden state: a fixed font scaled by
' FontRate, Visible set to False and TabIndex set to 0. Most controls belong to numbered families.
' Each one is reached by joining a name prefix to a loop counter and looking that name up in the
' form's Controls collection, or, for option buttons, in the Controls collection of the frame that
' holds them. The remaining controls are addressed directly through their fields after the loop.
' The FormBgn field decides whether displayed text is wiped as well. FontRate is read on every
' font assignment, so it sizes every font the routine sets.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

#Region "副程式-隱藏功能鍵/Lab"
    ''' <summary>
    ''' Makes one pass over indexes 0 to 110, and each family is handled only while the counter is
    ''' within its own limit. A string lookup that finds no match returns Nothing, and the property
    ''' assignment after it then throws. So every name the loop can build must exist as a direct
    ''' child of the collection it is looked up in.
    ''' </summary>
    Sub ControlHide()
        Dim ii As Integer
        ' The bound 110 is the largest family limit, shared by Label1, Text1, Text4, Label4 and
        ' Text8; smaller families drop out as the counter passes their own limit.
        For ii = 0 To 110
            ' Names come from plain string concatenation, so ii = 3 builds "Cmd03", and this
            ' family runs from Cmd00 to Cmd09.
            If ii <= 9 Then
                ' The size is FontRate times 9 points, so FontRate 1.5 gives 13.5 points. The
                ' product must stay above zero, because the Font constructor rejects a size of
                ' zero or less.
                Controls("Cmd0" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd0" & ii).Visible = False
                Controls("Cmd0" & ii).TabIndex = 0
                ' Text is cleared only when FormBgn is exactly "Y". For any other value the
                ' controls are hidden but keep their current text, so a later call does not wipe
                ' it.
                If FormBgn = "Y" Then
                    Controls("Cmd0" & ii).Text = ""
                End If
            End If
            ' No zero padding is applied: ii = 5 yields "Cmd15" and ii = 12 yields "Cmd112". The
            ' family is therefore Cmd10 to Cmd19 followed by Cmd110 to Cmd120, 21 buttons in all.
            If ii <= 20 Then
                Controls("Cmd1" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd1" & ii).Visible = False
                Controls("Cmd1" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Cmd1" & ii).Text = ""
                End If
            End If
            ' Cmd20 to Cmd25 and LblNbr0 to LblNbr5 share this limit of 5, so both families need
            ' six members.
            If ii <= 5 Then
                Controls("Cmd2" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Cmd2" & ii).Visible = False
                Controls("Cmd2" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Cmd2" & ii).Text = ""
                End If
                ' LblNbr is treated like a button here: font, hidden, TabIndex 0, and text cleared
                ' only under FormBgn "Y".
                Controls("LblNbr" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("LblNbr" & ii).Visible = False
                Controls("LblNbr" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("LblNbr" & ii).Text = ""
                End If
            End If
            ' TxtNbr0 to TxtNbr5 use the same limit as LblNbr but sit in their own block. Changing
            ' one limit therefore does not move the other.
            If ii <= 5 Then
                Controls("TxtNbr" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("TxtNbr" & ii).Visible = False
                Controls("TxtNbr" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("TxtNbr" & ii).Text = ""
                End If
            End If
            ' LblExp follows the concatenation rule, so the family is LblExp0 to LblExp9 and then
            ' LblExp10 to LblExp20.
            If ii <= 20 Then
                Controls("LblExp" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("LblExp" & ii).Visible = False
                Controls("LblExp" & ii).TabIndex = 0
                ' The blue fore colour is applied on every call, whatever FormBgn holds, so any
                ' colour set on these labels elsewhere is reset here.
                Controls("LblExp" & ii).ForeColor = Color.Blue
                If FormBgn = "Y" Then
                    Controls("LblExp" & ii).Text = ""
                End If
            End If
            ' CmdOdQtSt0 to CmdOdQtSt3, four buttons.
            If ii <= 3 Then
                Controls("CmdOdQtSt" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("CmdOdQtSt" & ii).Visible = False
                Controls("CmdOdQtSt" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("CmdOdQtSt" & ii).Text = ""
                End If
            End If
            ' This family is CmdReturn0 to CmdReturn5. The single button named CmdReturn is a
            ' separate control, hidden after the loop.
            If ii <= 5 Then
                Controls("CmdReturn" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("CmdReturn" & ii).Visible = False
                Controls("CmdReturn" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("CmdReturn" & ii).Text = ""
                End If
            End If
            ' Inside this loop the test always holds, so Label10 through Label1110 are all
            ' visited; for example, ii = 110 builds "Label1110".
            If ii <= 110 Then
                Controls("Label1" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Label1" & ii).Visible = False
                Controls("Label1" & ii).TabIndex = 0
                ' Only the Label1 and Text1 families have TabStop switched off. They stay out of
                ' the Tab sequence after being shown again unless TabStop is set back.
                Controls("Label1" & ii).TabStop = False
                If FormBgn = "Y" Then
                    Controls("Label1" & ii).Text = ""
                End If
            End If
            If ii <= 40 Then
                Controls("Label3" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Label3" & ii).Visible = False
                Controls("Label3" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label3" & ii).Text = ""
                End If
            End If
            ' Text1 and Text4 share one block and one FormBgn test, so both families must run from
            ' index 0 to 110. Text4 keeps its TabStop setting.
            If ii <= 110 Then
                Controls("Text1" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text1" & ii).Visible = False
                Controls("Text1" & ii).TabIndex = 0
                Controls("Text1" & ii).TabStop = False
                Controls("Text4" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text4" & ii).Visible = False
                Controls("Text4" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text1" & ii).Text = ""
                    Controls("Text4" & ii).Text = ""
                End If
            End If
            ' Label40 to Label4110, with the same range as Label1.
            If ii <= 110 Then
                Controls("Label4" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Label4" & ii).Visible = False
                Controls("Label4" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label4" & ii).Text = ""
                End If
            End If
            ' Label50 to Label510, eleven labels.
            If ii <= 10 Then
                Controls("Label5" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Label5" & ii).Visible = False
                Controls("Label5" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label5" & ii).Text = ""
                End If
            End If
            ' Label2 and Text2 both run from index 0 to 50. Each has its own FormBgn test, but the
            ' two always cover the same indexes.
            If ii <= 50 Then
                Controls("Label2" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Label2" & ii).Visible = False
                Controls("Label2" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Label2" & ii).Text = ""
                End If
                Controls("Text2" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text2" & ii).Visible = False
                Controls("Text2" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text2" & ii).Text = ""
                End If
            End If
            ' Text30 to Text340.
            If ii <= 40 Then
                Controls("Text3" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text3" & ii).Visible = False
                Controls("Text3" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text3" & ii).Text = ""
                End If
            End If
            ' Text50 to Text520.
            If ii <= 20 Then
                Controls("Text5" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text5" & ii).Visible = False
                Controls("Text5" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text5" & ii).Text = ""
                End If
            End If
            ' Text60 to Text625.
            If ii <= 25 Then
                Controls("Text6" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text6" & ii).Visible = False
                Controls("Text6" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text6" & ii).Text = ""
                End If
            End If
            ' Text70 to Text740.
            If ii <= 40 Then
                Controls("Text7" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text7" & ii).Visible = False
                Controls("Text7" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text7" & ii).Text = ""
                End If
            End If
            ' Text80 to Text8110, the last family that reaches the full loop bound.
            If ii <= 110 Then
                Controls("Text8" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("Text8" & ii).Visible = False
                Controls("Text8" & ii).TabIndex = 0
                If FormBgn = "Y" Then
                    Controls("Text8" & ii).Text = ""
                End If
            End If
            ' Option buttons are found through their frame's own Controls, because the string
            ' lookup does not search nested containers. OptWord0 to OptWord5 get only a font and
            ' hiding; their TabIndex is left as it is.
            If ii <= 5 Then
                FramWord.Controls("OptWord" & ii).Font = New Font("細明體", FontRate * 9)
                FramWord.Controls("OptWord" & ii).Visible = False
            End If
            ' OptDocKind, OptDci and OptIndex are looked up in three different frames for indexes
            ' 0 to 4.
            If ii <= 4 Then
                FramDocKind.Controls("OptDocKind" & ii).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls("OptDocKind" & ii).Visible = False
                FramDocKind.Controls("OptDocKind" & ii).TabIndex = 0
                FramDci.Controls("OptDci" & ii).Font = New Font("細明體", FontRate * 9)
                FramDci.Controls("OptDci" & ii).Visible = False
                FramDci.Controls("OptDci" & ii).TabIndex = 0
                FramIndex.Controls("OptIndex" & ii).Font = New Font("細明體", FontRate * 9)
                FramIndex.Controls("OptIndex" & ii).Visible = False
                FramIndex.Controls("OptIndex" & ii).TabIndex = 0
            End If
            ' OptDes0 to OptDes3 in FramDes.
            If ii <= 3 Then
                FramDes.Controls("OptDes" & ii).Font = New Font("細明體", FontRate * 9)
                FramDes.Controls("OptDes" & ii).Visible = False
                FramDes.Controls("OptDes" & ii).TabIndex = 0
            End If
            ' Indexes 0 to 2 cover OptPage and OptPrtKind, and the buttons named OptPSRec, which
            ' are looked up inside FramPiCsRec.
            If ii <= 2 Then
                FramPage.Controls("OptPage" & ii).Font = New Font("細明體", FontRate * 9)
                FramPage.Controls("OptPage" & ii).Visible = False
                FramPage.Controls("OptPage" & ii).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & ii).Font = New Font("細明體", FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & ii).Visible = False
                FramPrtKind.Controls("OptPrtKind" & ii).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & ii).Font = New Font("細明體", FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & ii).Visible = False
                FramPiCsRec.Controls("OptPSRec" & ii).TabIndex = 0
            End If
            ' Because index 0 is excluded, only OptBnd, OptOmk, OptAcnt and OptStk numbered 1 and
            ' 2 are touched. No control with suffix 0 is needed in these four frames.
            If ii > 0 And ii <= 2 Then
                FramBnd.Controls("OptBnd" & ii).Font = New Font("細明體", FontRate * 9)
                FramBnd.Controls("OptBnd" & ii).Visible = False
                FramBnd.Controls("OptBnd" & ii).TabIndex = 0
                FramOmk.Controls("OptOmk" & ii).Font = New Font("細明體", FontRate * 9)
                FramOmk.Controls("OptOmk" & ii).Visible = False
                FramOmk.Controls("OptOmk" & ii).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & ii).Font = New Font("細明體", FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & ii).Visible = False
                FrameAcnt.Controls("OptAcnt" & ii).TabIndex = 0
                FrameStk.Controls("OptStk" & ii).Font = New Font("細明體", FontRate * 9)
                FrameStk.Controls("OptStk" & ii).Visible = False
                FrameStk.Controls("OptStk" & ii).TabIndex = 0
            End If
            ' Indexes 0 and 1 cover OptPaper, OptSign and OptVer in their frames. CmdMea0 and
            ' CmdMea1 are looked up on the form itself.
            If ii <= 1 Then
                FramPaper.Controls("OptPaper" & ii).Font = New Font("細明體", FontRate * 9)
                FramPaper.Controls("OptPaper" & ii).Visible = False
                FramPaper.Controls("OptPaper" & ii).TabIndex = 0
                FramSign.Controls("OptSign" & ii).Font = New Font("細明體", FontRate * 9)
                FramSign.Controls("OptSign" & ii).Visible = False
                FramSign.Controls("OptSign" & ii).TabIndex = 0
                FramVer.Controls("OptVer" & ii).Font = New Font("細明體", FontRate * 9)
                FramVer.Controls("OptVer" & ii).Visible = False
                FramVer.Controls("OptVer" & ii).TabIndex = 0
                Controls("CmdMea" & ii).Font = New Font("細明體", FontRate * 9)
                Controls("CmdMea" & ii).Visible = False
                Controls("CmdMea" & ii).TabIndex = 0
            End If
            ' FramDept must hold OptDpt0 to OptDpt10. The nested test narrows FrameItemType to
            ' OptItem0 to OptItem8 within the same pass.
            If ii <= 10 Then
                FramDept.Controls("OptDpt" & ii).Font = New Font("細明體", FontRate * 9)
                FramDept.Controls("OptDpt" & ii).Visible = False
                FramDept.Controls("OptDpt" & ii).TabIndex = 0
                If ii <= 8 Then
                    FrameItemType.Controls("OptItem" & ii).Font = New Font("細明體", FontRate * 9)
                    FrameItemType.Controls("OptItem" & ii).Visible = False
                    FrameItemType.Controls("OptItem" & ii).TabIndex = 0
                End If
            End If
            ' This block visits OptDocKind0 to OptDocKind20, which covers and repeats the 0 to 4
            ' range above with the same values. FramDocKind therefore needs 21 such buttons,
            ' alongside OptNbr0 to OptNbr20 in FramNbr.
            If ii <= 20 Then
                FramNbr.Controls("OptNbr" & ii).Font = New Font("細明體", FontRate * 9)
                FramNbr.Controls("OptNbr" & ii).Visible = False
                FramNbr.Controls("OptNbr" & ii).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & ii).Font = New Font("細明體", FontRate * 9)
                FramDocKind.Controls("OptDocKind" & ii).Visible = False
                FramDocKind.Controls("OptDocKind" & ii).TabIndex = 0
            End If
            ' OptQty0 and OptQty1 in FramQty.
            If ii <= 1 Then
                FramQty.Controls("OptQty" & ii).Font = New Font("細明體", FontRate * 9)
                FramQty.Controls("OptQty" & ii).Visible = False
                FramQty.Controls("OptQty" & ii).TabIndex = 0
            End If
        Next
        ' The remaining controls have fixed names and are set directly through their fields, in
        ' the same three steps used in the loop. Their text is never cleared here, whatever
        ' FormBgn holds.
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
        ' The frames are hidden after their option buttons. Those buttons already carry Visible
        ' False, so showing a frame again does not by itself reveal them.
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
        ' FrameStdPk and FrameDelivery are handled only here. Their option buttons OptStdPk,
        ' OptNoStd, OptFcty and OptWhouse are reached directly by field rather than through the
        ' frame's Controls.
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
        ' FrameItemType is hidden here, after its OptItem buttons were hidden in the loop.
        FrameItemType.Font = New Font("細明體", FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids are hidden in differing steps: DGd9 keeps its font, and DGd3 keeps its
        ' TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", FontRate * 9)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", FontRate * 9)
        ' FramQty keeps its TabIndex; only its visibility and font change, after OptQty0 and
        ' OptQty1 were hidden in the loop.
        FramQty.Visible = False
        FramQty.Font = New Font("細明體", FontRate * 9)
    End Sub
#End Region
End Class
