' Puts the form back into a blank, hidden state. Every numbered control family (buttons, labels,
' text boxes, and option buttons inside frames) is hidden, along with the singly named buttons,
' frames, grids and help controls. Most of them also get a font scaled by ProSinMdl01.FontRate and
' tab index 0. Numbered families are reached by building names at run time from a prefix plus the
' loop counter, so each prefix has its own upper index and every generated name must exist. Text
' is wiped only when ProSinMdl01.FormBgn is "Y". Anything a later step wants on screen must be
' made visible after this method runs, because nothing here is left showing.
Option Strict Off
Option Explicit On

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and reads two shared settings: FontRate, which scales the 9-point base
    ''' size, and FormBgn, which decides whether text is cleared. Repeat calls write the same values
    ''' as long as those two settings have not changed in between.
    ''' </summary>
    Public Sub ControlHide()
        '===A.隱藏控制項
        ExpBrarorexA.HelpCode = ""
        ' x is both the loop counter and the numeric suffix appended to each name prefix. The
        ' largest families go up to index 110, which sets the loop bound.
        Dim x As Integer
        ' One pass per index from 0 to 110. Each block below runs only while x is within its own
        ' family's limit. At x = 15, for example, the Cmd0, Cmd1, LblExp, Label1 and Text blocks
        ' run, but Cmd2 and Cmd4 (limit 10) are skipped. Names are plain concatenation without
        ' padding: "Cmd0" & 5 gives "Cmd05" and "Cmd0" & 15 gives "Cmd015".
        For x = 0 To 110
            If x <= 20 Then
                ' Form.Controls(key) searches only the form's direct children, ignores letter
                ' case, and yields Nothing for an unknown key. A missing Cmd0 control therefore
                ' makes the .Font access throw and stops the rest of the reset. The size is 9
                ' points times FontRate, converted to Single for the Font constructor; a rate of
                ' 1.5 gives 13.5 points.
                Controls("Cmd0" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Cmd0" & x).Visible = False
                ' TabIndex 0 together with TabStop False takes these buttons out of keyboard
                ' navigation. Code that reveals them again must restore both if the Tab key should
                ' reach them.
                Controls("Cmd0" & x).TabIndex = 0
                Controls("Cmd0" & x).TabStop = False
                ' The caption is cleared only when FormBgn is "Y". For any other value the old
                ' caption is kept and reappears when the control is shown again.
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd0" & x).Text = ""
            End If
            ' Cmd1 uses the same 0..20 range as Cmd0, 21 buttons each. "Cmd1" & 0 gives "Cmd10", a
            ' different name from any Cmd0 control.
            If x <= 20 Then
                Controls("Cmd1" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Cmd1" & x).Visible = False
                Controls("Cmd1" & x).TabIndex = 0
                Controls("Cmd1" & x).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd1" & x).Text = ""
            End If
            ' Cmd2 and Cmd4 cover only indexes 0..10, 11 buttons each. No Cmd3 family is reset by
            ' this method.
            If x <= 10 Then
                Controls("Cmd2" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Cmd2" & x).Visible = False
                Controls("Cmd2" & x).TabIndex = 0
                Controls("Cmd2" & x).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd2" & x).Text = ""
            End If
            If x <= 10 Then
                Controls("Cmd4" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Cmd4" & x).Visible = False
                Controls("Cmd4" & x).TabIndex = 0
                Controls("Cmd4" & x).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd4" & x).Text = ""
            End If
            ' TxtNbr and LblNbr pairs share the index range 0..5. Only the text box gets TabStop
            ' False.
            If x <= 5 Then
                Controls("TxtNbr" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("TxtNbr" & x).Visible = False
                Controls("TxtNbr" & x).TabIndex = 0
                Controls("TxtNbr" & x).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Controls("TxtNbr" & x).Text = ""
                Controls("LblNbr" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("LblNbr" & x).Visible = False
                Controls("LblNbr" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("LblNbr" & x).Text = ""
            End If
            If x <= 20 Then
                ' LblExp covers 0..20.
                Controls("LblExp" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("LblExp" & x).Visible = False
                Controls("LblExp" & x).TabIndex = 0
                ' The text colour is put back to blue on every call, so any colour applied
                ' elsewhere is undone here.
                Controls("LblExp" & x).ForeColor = System.Drawing.Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then Controls("LblExp" & x).Text = ""
            End If
            If x <= 3 Then
                ' CmdOdQtSt covers 0..3; its TabStop is left as it was.
                Controls("CmdOdQtSt" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("CmdOdQtSt" & x).Visible = False
                Controls("CmdOdQtSt" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("CmdOdQtSt" & x).Text = ""
            End If
            If x <= 5 Then
                ' CmdReturn0 to CmdReturn5 form a separate family from the single CmdReturn button
                ' reset after the loop.
                Controls("CmdReturn" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("CmdReturn" & x).Visible = False
                Controls("CmdReturn" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("CmdReturn" & x).Text = ""
            End If
            ' Like the other 110 limits, this guard holds on every pass. Label1 therefore covers
            ' all 111 indexes, with names running from "Label10" to "Label1110".
            If x <= 110 Then
                Controls("Label1" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Label1" & x).Visible = False
                Controls("Label1" & x).TabIndex = 0
                Controls("Label1" & x).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Controls("Label1" & x).Text = ""
            End If
            If x <= 40 Then
                Controls("Label3" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Label3" & x).Visible = False
                Controls("Label3" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Label3" & x).Text = ""
            End If
            If x <= 110 Then
                ' Text1 and Text4 share one block, so both families need every index from 0 to
                ' 110. Their text is cleared together.
                Controls("Text1" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text1" & x).Visible = False
                Controls("Text1" & x).TabIndex = 0
                Controls("Text1" & x).TabStop = False
                Controls("Text4" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text4" & x).Visible = False
                Controls("Text4" & x).TabIndex = 0
                Controls("Text4" & x).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text1" & x).Text = ""
                    Controls("Text4" & x).Text = ""
                End If
            End If
            If x <= 110 Then
                ' Label4 covers the full 0..110 range; its TabStop is not changed.
                Controls("Label4" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Label4" & x).Visible = False
                Controls("Label4" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Label4" & x).Text = ""
            End If
            '==========Insert 20120427==============
            If x <= 10 Then
                ' Label5 covers 0..10.
                Controls("Label5" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Label5" & x).Visible = False
                Controls("Label5" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Label5" & x).Text = ""
            End If
            If x <= 50 Then
                ' Label2 and Text2 share the range 0..50. Unlike Text1, Text2 keeps whatever
                ' TabStop it already had.
                Controls("Label2" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Label2" & x).Visible = False
                Controls("Label2" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Label2" & x).Text = ""
                Controls("Text2" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text2" & x).Visible = False
                Controls("Text2" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Text2" & x).Text = ""
            End If
            If x <= 40 Then
                ' Text3 covers 0..40.
                Controls("Text3" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text3" & x).Visible = False
                Controls("Text3" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Text3" & x).Text = ""
            End If
            If x <= 20 Then
                ' Text5 covers 0..20.
                Controls("Text5" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text5" & x).Visible = False
                Controls("Text5" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Text5" & x).Text = ""
            End If
            If x <= 25 Then
                ' Text6 covers 0..25, the only limit here that is not a multiple of ten or under
                ' ten.
                Controls("Text6" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text6" & x).Visible = False
                Controls("Text6" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Text6" & x).Text = ""
            End If
            If x <= 40 Then
                ' Text7 covers 0..40.
                Controls("Text7" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text7" & x).Visible = False
                Controls("Text7" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Text7" & x).Text = ""
            End If
            If x <= 110 Then
                ' Text8 covers the full 0..110 range.
                Controls("Text8" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("Text8" & x).Visible = False
                Controls("Text8" & x).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Text8" & x).Text = ""
            End If
            If x <= 5 Then
                ' Option buttons are looked up through their frame's own Controls collection,
                ' because the form-level lookup does not search inside containers. Each name must
                ' be a direct child of that frame. OptWord0 to OptWord5 are hidden but keep their
                ' tab index.
                FramWord.Controls("OptWord" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramWord.Controls("OptWord" & x).Visible = False
            End If
            If x <= 4 Then
                ' OptDocKind, OptDci and OptIndex cover 0..4 and are each looked up in their own
                ' frame.
                FramDocKind.Controls("OptDocKind" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDocKind.Controls("OptDocKind" & x).Visible = False
                FramDocKind.Controls("OptDocKind" & x).TabIndex = 0
                FramDci.Controls("OptDci" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDci.Controls("OptDci" & x).Visible = False
                FramDci.Controls("OptDci" & x).TabIndex = 0
                '=== 2012/12/29
                FramIndex.Controls("OptIndex" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramIndex.Controls("OptIndex" & x).Visible = False
                FramIndex.Controls("OptIndex" & x).TabIndex = 0
            End If
            If x <= 3 Then
                ' OptDes covers 0..3.
                FramDes.Controls("OptDes" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDes.Controls("OptDes" & x).Visible = False
                '===22.08.09 insert
                FramDes.Controls("OptDes" & x).TabIndex = 0
            End If
            If x <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec cover 0..2. The OptPSRec buttons live in the
                ' frame FramPiCsRec.
                FramPage.Controls("OptPage" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPage.Controls("OptPage" & x).Visible = False
                FramPage.Controls("OptPage" & x).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPrtKind.Controls("OptPrtKind" & x).Visible = False
                FramPrtKind.Controls("OptPrtKind" & x).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPiCsRec.Controls("OptPSRec" & x).Visible = False
                FramPiCsRec.Controls("OptPSRec" & x).TabIndex = 0
            End If
            ' These four families start at index 1, so only suffixes 1 and 2 are looked up; a
            ' control with suffix 0 would not be touched. VB's And evaluates both sides, which is
            ' harmless here because both are plain integer tests.
            If x > 0 And x <= 2 Then
                FramBnd.Controls("OptBnd" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramBnd.Controls("OptBnd" & x).Visible = False
                FramBnd.Controls("OptBnd" & x).TabIndex = 0
                FramOmk.Controls("OptOmk" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramOmk.Controls("OptOmk" & x).Visible = False
                FramOmk.Controls("OptOmk" & x).TabIndex = 0


                FrameAcnt.Controls("OptAcnt" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FrameAcnt.Controls("OptAcnt" & x).Visible = False
                FrameAcnt.Controls("OptAcnt" & x).TabIndex = 0
                FrameStk.Controls("OptStk" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FrameStk.Controls("OptStk" & x).Visible = False
                FrameStk.Controls("OptStk" & x).TabIndex = 0
            End If
            If x <= 1 Then
                ' OptPaper, OptSign, OptVer and the form-level CmdMea buttons use only indexes 0
                ' and 1.
                FramPaper.Controls("OptPaper" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramPaper.Controls("OptPaper" & x).Visible = False
                FramPaper.Controls("OptPaper" & x).TabIndex = 0
                FramSign.Controls("OptSign" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramSign.Controls("OptSign" & x).Visible = False
                FramSign.Controls("OptSign" & x).TabIndex = 0
                FramVer.Controls("OptVer" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramVer.Controls("OptVer" & x).Visible = False
                FramVer.Controls("OptVer" & x).TabIndex = 0
                Controls("CmdMea" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                Controls("CmdMea" & x).Visible = False
                Controls("CmdMea" & x).TabIndex = 0
            End If
            If x <= 10 Then
                ' OptDpt covers 0..10. The nested OptItem block runs only when both limits hold,
                ' so its effective range is 0..8.
                FramDept.Controls("OptDpt" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDept.Controls("OptDpt" & x).Visible = False
                FramDept.Controls("OptDpt" & x).TabIndex = 0
                '功能說明: 20161228 品名分類6 + 品名分類7 + 品名分類8 + 品名分類9 + 品名分類10
                If x <= 8 Then
                    FrameItemType.Controls("OptItem" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                    FrameItemType.Controls("OptItem" & x).Visible = False
                    FrameItemType.Controls("OptItem" & x).TabIndex = 0
                End If
            End If
            If x <= 20 Then
                ' OptNbr covers 0..20.
                FramNbr.Controls("OptNbr" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramNbr.Controls("OptNbr" & x).Visible = False
                FramNbr.Controls("OptNbr" & x).TabIndex = 0
                ' OptDocKind0 to OptDocKind4 were already reset by the earlier x <= 4 block.
                ' Writing the same values again leaves them unchanged, and this block extends
                ' coverage to OptDocKind20.
                FramDocKind.Controls("OptDocKind" & x).Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
                FramDocKind.Controls("OptDocKind" & x).Visible = False
                FramDocKind.Controls("OptDocKind" & x).TabIndex = 0
            End If
        Next x
        ' After the loop, singly named controls are reached by field reference rather than by name
        ' lookup. A missing one is therefore a build error instead of a run-time exception.
        CmdPrt.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        '=== add on 20140504
        CmdHiLowRtn.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ' The two check boxes are reset like the buttons but keep their checked state.
        ChkToDbs.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        '2016/03/04 選用出貨單單品特儲位對應一般客戶未稅單價作為單價帶入比對
        CmdItmCsRec.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        '11.19.01加入列印寄件單
        CmdPrtSend.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        '20150615
        CmdReturn.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        ' Visible is written both before and after the font change; the final value is False
        ' either way.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' Frames are hidden after their option buttons. Their children were already set to Visible
        ' False above, so showing a frame later does not bring its options back unless each option
        ' is shown as well.
        FramBnd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        '==== 2012/12/29
        FramIndex.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FramDept.Visible = False
        FramDept.TabIndex = 0
        ' FrameStdPk holds OptStdPk and OptNoStd, which are reset directly below rather than
        ' through the frame's Controls lookup.
        FrameStdPk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameStdPk.Visible = False
        '20160420
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        ' FrameDelivery with OptFcty and OptWhouse follows the same pattern: frame and options are
        ' reset separately by field reference.
        FrameDelivery.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        '功能說明: 儲存品名分類
        '20161226
        FrameItemType.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        ' CmdItmCsRec was already reset earlier in this method; this repeat writes the same
        ' values.
        CmdItmCsRec.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' DGd1 gets visibility, tab index and font. DGd9 below gets only visibility and tab index,
        ' so its font stays as it was.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        DGd9.Visible = False
        DGd9.TabIndex = 0
        '功能說明:隱藏預設網格 20170105
        DGd3.Visible = False
        ' DGd3 is hidden and given the scaled font, but its tab index is left unchanged.
        DGd3.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9))
        ' The remaining caption and help controls are only hidden. Their font, tab index and text
        ' are kept, so their previous content returns when they are shown.
        LabelMfaCode.Visible = False
        TextMfaCode.Visible = False
        Lblcsfa01.Visible = False
        LblcsfaA01.Visible = False
        LblcsA01.Visible = False
        LblHelp.Visible = False
        CmdHelp.Visible = False
    End Sub
End Class
