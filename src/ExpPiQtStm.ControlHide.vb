' Resets a large set of form controls to a hidden state, with every font rebuilt at a size scaled
' by FontRate. A single loop runs an index from 0 to 110. It finds controls by name, built from a
' fixed prefix plus that index, and each prefix group stops at its own upper bound. Controls that
' sit inside a panel or frame are looked up through that container's Controls collection. A fixed
' list of individually named buttons, frames, options and grids is then handled after the loop.
' Text is cleared only when FormBgn is "Y", so the routine can be called again later to hide
' controls while keeping their captions.
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

#Region "Initial Global Variable"
    ''' <summary>
    ''' Reads only the class state FontRate and FormBgn and takes no arguments. Every name it builds
    ''' must exist in the collection it is looked up in. A string lookup on ControlCollection
    ''' returns Nothing for an unknown name, and the property access that follows would then fail.
    ''' </summary>
    Sub ControlHide()
        ' Each group has its own cap, so the set of controls touched shrinks as the index rises.
        ' At LastI = 50 only seven controls are touched: Label150, Text150, Text450, Label450,
        ' Label250, Text250 and Text850. At LastI = 51 only the five groups that run to 110
        ' remain.
        For LastI As Integer = 0 To 110
            ' Names come from plain string concatenation with no zero padding. So "Cmd0" & 3 gives
            ' "Cmd03" and "Cmd0" & 10 gives "Cmd010". This group and the Label1, Text1 and Text4
            ' groups are the only loop groups that also set TabStop to False.
            If LastI <= 10 Then
                ' The size is 9 points times FontRate, so a FontRate of 1.5 gives 13.5 points.
                ' FontRate must be positive, because the Font constructor throws ArgumentException
                ' for a size of zero or less.
                Controls("Cmd0" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Cmd0" & LastI).Visible = False
                Controls("Cmd0" & LastI).TabIndex = 0
                Controls("Cmd0" & LastI).TabStop = False
                ' Text is blanked only when FormBgn equals "Y". With any other value the existing
                ' caption is kept, even though the control is hidden.
                If FormBgn = "Y" Then Controls("Cmd0" & LastI).Text = ""
            End If
            ' Covers indexes 0 to 20, so the names run "Cmd10", "Cmd11" up to "Cmd120". TabStop is
            ' left as it was for this group.
            If LastI <= 20 Then
                Controls("Cmd1" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Cmd1" & LastI).Visible = False
                Controls("Cmd1" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd1" & LastI).Text = ""
            End If
            ' Cmd2 and LblNbr share the cap of 5, so each needs names ending 0 to 5.
            If LastI <= 5 Then
                Controls("Cmd2" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Cmd2" & LastI).Visible = False
                Controls("Cmd2" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Cmd2" & LastI).Text = ""

                Controls("LblNbr" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("LblNbr" & LastI).Visible = False
                Controls("LblNbr" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("LblNbr" & LastI).Text = ""
            End If
            ' TxtNbr uses the same cap of 5 in its own block, so it is processed in exactly the
            ' same iterations as Cmd2 and LblNbr.
            If LastI <= 5 Then
                Controls("TxtNbr" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("TxtNbr" & LastI).Visible = False
                Controls("TxtNbr" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("TxtNbr" & LastI).Text = ""
            End If
            ' LblExp labels are also set to a blue foreground on every call. Any colour changed
            ' elsewhere is reset here.
            If LastI <= 20 Then
                Controls("LblExp" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("LblExp" & LastI).Visible = False
                Controls("LblExp" & LastI).TabIndex = 0
                Controls("LblExp" & LastI).ForeColor = Color.Blue
                If FormBgn = "Y" Then Controls("LblExp" & LastI).Text = ""
            End If
            If LastI <= 3 Then
                Controls("CmdOdQtSt" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("CmdOdQtSt" & LastI).Visible = False
                Controls("CmdOdQtSt" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdOdQtSt" & LastI).Text = ""
            End If
            If LastI <= 5 Then
                Controls("CmdReturn" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("CmdReturn" & LastI).Visible = False
                Controls("CmdReturn" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("CmdReturn" & LastI).Text = ""
            End If
            ' The cap equals the loop's upper bound, so this group covers all 111 indexes, from
            ' "Label10" to "Label1110".
            If LastI <= 110 Then
                Controls("Label1" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Label1" & LastI).Visible = False
                Controls("Label1" & LastI).TabIndex = 0
                Controls("Label1" & LastI).TabStop = False
                If FormBgn = "Y" Then Controls("Label1" & LastI).Text = ""
            End If
            If LastI <= 40 Then
                Controls("Label3" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Label3" & LastI).Visible = False
                Controls("Label3" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label3" & LastI).Text = ""
            End If
            ' Text1 boxes on the form and Text4 boxes in Panel4 are paired by index. Text4 is
            ' looked up through Panel4.Controls because a ControlCollection string lookup searches
            ' only its direct children, not nested containers.
            If LastI <= 110 Then
                Controls("Text1" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text1" & LastI).Visible = False
                Controls("Text1" & LastI).TabIndex = 0
                Controls("Text1" & LastI).TabStop = False
                Panel4.Controls("Text4" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Panel4.Controls("Text4" & LastI).Visible = False
                Panel4.Controls("Text4" & LastI).TabIndex = 0
                Panel4.Controls("Text4" & LastI).TabStop = False
                ' Both members of the pair are cleared together, under the same FormBgn check as
                ' the other groups.
                If FormBgn = "Y" Then
                    Controls("Text1" & LastI).Text = ""
                    Panel4.Controls("Text4" & LastI).Text = ""
                End If
            End If
            ' Label4 also lives in Panel4 and spans all 111 indexes.
            If LastI <= 110 Then
                Panel4.Controls("Label4" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Panel4.Controls("Label4" & LastI).Visible = False
                Panel4.Controls("Label4" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Panel4.Controls("Label4" & LastI).Text = ""
            End If
            If LastI <= 10 Then
                Controls("Label5" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Label5" & LastI).Visible = False
                Controls("Label5" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label5" & LastI).Text = ""
            End If
            ' Label2 and Text2 share the cap of 50, so both must exist for indexes 0 through 50.
            If LastI <= 50 Then
                Controls("Label2" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Label2" & LastI).Visible = False
                Controls("Label2" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Label2" & LastI).Text = ""
                Controls("Text2" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text2" & LastI).Visible = False
                Controls("Text2" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text2" & LastI).Text = ""
            End If
            If LastI <= 40 Then
                Controls("Text3" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text3" & LastI).Visible = False
                Controls("Text3" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text3" & LastI).Text = ""
            End If
            If LastI <= 20 Then
                Controls("Text5" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text5" & LastI).Visible = False
                Controls("Text5" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text5" & LastI).Text = ""
            End If
            If LastI <= 25 Then
                Controls("Text6" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text6" & LastI).Visible = False
                Controls("Text6" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text6" & LastI).Text = ""
            End If
            If LastI <= 30 Then
                Controls("Text7" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text7" & LastI).Visible = False
                Controls("Text7" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text7" & LastI).Text = ""
            End If
            If LastI <= 110 Then
                Controls("Text8" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("Text8" & LastI).Visible = False
                Controls("Text8" & LastI).TabIndex = 0
                If FormBgn = "Y" Then Controls("Text8" & LastI).Text = ""
            End If
            ' The OptWord options get only a font and visibility. Their TabIndex is left as it
            ' was, unlike the other option groups.
            If LastI <= 5 Then
                FramWord.Controls("OptWord" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & LastI).Visible = False
            End If
            ' These three frames share a cap of 4. OptDocKind 0 to 4 is set here and set again at
            ' the cap-20 block below with the same values, so the final state is unchanged.
            If LastI <= 4 Then
                FramDocKind.Controls("OptDocKind" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & LastI).Visible = False
                FramDocKind.Controls("OptDocKind" & LastI).TabIndex = 0
                ' OptDci is looked up inside FramDci, not on the form, so the name must belong to
                ' that frame's own children.
                FramDci.Controls("OptDci" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & LastI).Visible = False
                FramDci.Controls("OptDci" & LastI).TabIndex = 0
                FramIndex.Controls("OptIndex" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & LastI).Visible = False
                FramIndex.Controls("OptIndex" & LastI).TabIndex = 0
            End If
            ' OptDes runs from 0 to 3.
            If LastI <= 3 Then
                FramDes.Controls("OptDes" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & LastI).Visible = False
                FramDes.Controls("OptDes" & LastI).TabIndex = 0
            End If
            ' Indexes 0 to 2, with each option looked up in its own frame.
            If LastI <= 2 Then
                FramPage.Controls("OptPage" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & LastI).Visible = False
                FramPage.Controls("OptPage" & LastI).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & LastI).Visible = False
                FramPrtKind.Controls("OptPrtKind" & LastI).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & LastI).Visible = False
                FramPiCsRec.Controls("OptPSRec" & LastI).TabIndex = 0
            End If
            ' The lower bound excludes 0, so only indexes 1 and 2 are touched here. At LastI = 0
            ' these four frames are skipped, so no OptBnd0, OptOmk0, OptAcnt0 or OptStk0 is
            ' needed.
            If LastI > 0 And LastI <= 2 Then
                FramBnd.Controls("OptBnd" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & LastI).Visible = False
                FramBnd.Controls("OptBnd" & LastI).TabIndex = 0
                FramOmk.Controls("OptOmk" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & LastI).Visible = False
                FramOmk.Controls("OptOmk" & LastI).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & LastI).Visible = False
                FrameAcnt.Controls("OptAcnt" & LastI).TabIndex = 0
                FrameStk.Controls("OptStk" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & LastI).Visible = False
                FrameStk.Controls("OptStk" & LastI).TabIndex = 0
            End If
            ' Only indexes 0 and 1. CmdMea is looked up on the form, while the three option groups
            ' are looked up in their frames.
            If LastI <= 1 Then
                FramPaper.Controls("OptPaper" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & LastI).Visible = False
                FramPaper.Controls("OptPaper" & LastI).TabIndex = 0
                FramSign.Controls("OptSign" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & LastI).Visible = False
                FramSign.Controls("OptSign" & LastI).TabIndex = 0
                FramVer.Controls("OptVer" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & LastI).Visible = False
                FramVer.Controls("OptVer" & LastI).TabIndex = 0
                Controls("CmdMea" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                Controls("CmdMea" & LastI).Visible = False
                Controls("CmdMea" & LastI).TabIndex = 0
            End If

            ' The blocks are nested, so OptDpt covers 0 to 10 and OptItem covers only 0 to 8. At
            ' LastI = 9 or 10 only the OptDpt option is set.
            If LastI <= 10 Then
                FramDept.Controls("OptDpt" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & LastI).Visible = False
                FramDept.Controls("OptDpt" & LastI).TabIndex = 0

                If LastI <= 8 Then
                    FrameItemType.Controls("OptItem" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                    FrameItemType.Controls("OptItem" & LastI).Visible = False
                    FrameItemType.Controls("OptItem" & LastI).TabIndex = 0
                End If
            End If


            ' OptNbr runs 0 to 20. This block extends OptDocKind to 20, so FramDocKind must hold
            ' OptDocKind0 through OptDocKind20.
            If LastI <= 20 Then
                FramNbr.Controls("OptNbr" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & LastI).Visible = False
                FramNbr.Controls("OptNbr" & LastI).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & LastI).Font = New Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & LastI).Visible = False
                FramDocKind.Controls("OptDocKind" & LastI).TabIndex = 0
            End If
        Next LastI
        ' After the loop, each container and single control is handled once. Hiding Panel4 also
        ' keeps all its Text4 and Label4 children off screen, whatever their own Visible value.
        Panel4.Font = New Drawing.Font("細明體", 9 * FontRate)
        Panel4.Visible = False
        CmdPrt.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New Drawing.Font("細明體", 9 * FontRate)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Drawing.Font("細明體", 9 * FontRate)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        CmdReturn.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        ' Visible is set both before and after the font change. The end result is the same hidden
        ' state as the other buttons.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' Hiding a frame hides all of its child controls, including any option buttons the loop
        ' never reached by index.
        FramBnd.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Drawing.Font("細明體", 9 * FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Drawing.Font("細明體", 9 * FontRate)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New Drawing.Font("細明體", 9 * FontRate)
        FramDept.Visible = False
        FramDept.TabIndex = 0
        FrameStdPk.Font = New Drawing.Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' OptStdPk, OptNoStd, OptFcty and OptWhouse are reached as direct members rather than
        ' through a frame's Controls lookup, so they are not part of any indexed group.
        OptStdPk.Font = New Drawing.Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0

        OptNoStd.Font = New Drawing.Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        FrameDelivery.Font = New Drawing.Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Drawing.Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Drawing.Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        FrameItemType.Font = New Drawing.Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' The grids are not handled uniformly. DGd9 keeps its existing font, and DGd3 keeps its
        ' existing TabIndex.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Drawing.Font("細明體", 9 * FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Drawing.Font("細明體", 9 * FontRate)
        ' CmdHelp is hidden like the rest but is given red text on yellow in a bold font of a
        ' different family. CSng turns the scaled size into a Single for the Font constructor
        ' overload that also takes a FontStyle.
        CmdHelp.Visible = False
        CmdHelp.ForeColor = Color.Red
        CmdHelp.BackColor = Color.Yellow
        CmdHelp.Font = New Drawing.Font("標楷體", CSng(9 * FontRate), Drawing.FontStyle.Bold)

    End Sub

#End Region

End Class
