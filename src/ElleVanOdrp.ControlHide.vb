' Resets this form's controls to a hidden starting state. Most of them get the fixed font family
' at 9 points scaled by FontRate, are made invisible and get TabIndex 0. When FormBgn is "Y", the
' numbered labels, text boxes and buttons on the form itself also have their text cleared.
' Numbered families are reached inside one counter loop by joining a name prefix to the counter
' and looking the result up in the Controls collection of the form or of a frame. After the loop,
' the singly named buttons, frames, options and grids get the same treatment. Other code must then
' show whatever controls a given screen needs.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses two values held elsewhere in the class. FontRate sets the font size and must be
    ''' positive, because the Font constructor rejects a size of zero or less. FormBgn decides
    ''' whether text is wiped or kept. Calling this with FormBgn other than "Y" hides the controls
    ''' but leaves what the user typed, so it can be shown again later.
    ''' </summary>
    Sub ControlHide()
        Dim J As Integer
        ' One loop from 0 to 110 covers every numbered family. Each block below has its own upper
        ' bound, so a family takes part only while J is within its range. For example, at J = 15
        ' only the families bounded by 20 or more are touched.
        For J = 0 To 110
            If J <= 9 Then
                ' The name is built by joining a prefix and a number as text, so J = 3 gives
                ' "Cmd03" and this family is Cmd00 through Cmd09. The string indexer of Controls
                ' gives Nothing when no direct child of the form has that name, so the next member
                ' access would fail. Every name formed here must therefore exist on the form.
                Me.Controls("Cmd0" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd0" & J).Visible = False
                Me.Controls("Cmd0" & J).TabIndex = 0
                ' Text is cleared only on the "Y" path, such as the form's first set-up. On every
                ' other call the caption or value stays as it was.
                If FormBgn = "Y" Then
                    Me.Controls("Cmd0" & J).Text = ""
                End If
            End If
            If J <= 20 Then
                ' Joining "Cmd1" with J gives Cmd10 through Cmd120 for J from 0 to 20, for example
                ' J = 7 gives "Cmd17" and J = 20 gives "Cmd120". That is 21 buttons.
                Me.Controls("Cmd1" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd1" & J).Visible = False
                Me.Controls("Cmd1" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Cmd1" & J).Text = ""
                End If
            End If
            ' Two families share the bound 5 in this block: Cmd20 to Cmd25 and LblNbr0 to LblNbr5,
            ' six controls each.
            If J <= 5 Then
                Me.Controls("Cmd2" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Cmd2" & J).Visible = False
                Me.Controls("Cmd2" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Cmd2" & J).Text = ""
                End If
                ' LblNbr controls are handled like the buttons: font, hidden, tab order 0, and
                ' text cleared only when FormBgn is "Y".
                Me.Controls("LblNbr" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("LblNbr" & J).Visible = False
                Me.Controls("LblNbr" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("LblNbr" & J).Text = ""
                End If
            End If
            If J <= 5 Then
                ' TxtNbr0 to TxtNbr5 have the same range as LblNbr, so each numbered text box has
                ' a matching label index.
                Me.Controls("TxtNbr" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("TxtNbr" & J).Visible = False
                Me.Controls("TxtNbr" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("TxtNbr" & J).Text = ""
                End If
            End If
            ' The LblExp family runs from LblExp0 to LblExp20, which is 21 labels.
            If J <= 20 Then
                Me.Controls("LblExp" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("LblExp" & J).Visible = False
                Me.Controls("LblExp" & J).TabIndex = 0
                ' Besides being hidden, these labels have their text colour reset to blue. Any
                ' other colour set elsewhere is therefore lost each time this runs.
                Me.Controls("LblExp" & J).ForeColor = System.Drawing.Color.Blue
                If FormBgn = "Y" Then
                    Me.Controls("LblExp" & J).Text = ""
                End If
            End If
            If J <= 3 Then
                ' The CmdOdQtSt family covers CmdOdQtSt0 to CmdOdQtSt3, four buttons.
                Me.Controls("CmdOdQtSt" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdOdQtSt" & J).Visible = False
                Me.Controls("CmdOdQtSt" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("CmdOdQtSt" & J).Text = ""
                End If
            End If
            If J <= 5 Then
                ' These are the numbered CmdReturn0 to CmdReturn5. The single CmdReturn button,
                ' which has no number, is handled after the loop.
                Me.Controls("CmdReturn" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdReturn" & J).Visible = False
                Me.Controls("CmdReturn" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("CmdReturn" & J).Text = ""
                End If
            End If
            ' This bound equals the loop's upper limit, so Label10 through Label1110 (111 labels)
            ' are handled on every pass.
            If J <= 110 Then
                Me.Controls("Label1" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label1" & J).Visible = False
                Me.Controls("Label1" & J).TabIndex = 0
                ' This family and the Text1 family are also taken out of keyboard tab navigation.
                ' Setting TabIndex to 0 alone does not stop a control from receiving focus by the
                ' Tab key.
                Me.Controls("Label1" & J).TabStop = False
                If FormBgn = "Y" Then
                    Me.Controls("Label1" & J).Text = ""
                End If
            End If
            If J <= 40 Then
                Me.Controls("Label3" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label3" & J).Visible = False
                Me.Controls("Label3" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label3" & J).Text = ""
                End If
            End If
            If J <= 110 Then
                ' Text1 and Text4 are handled together over the full range, so each index J has
                ' both a Text1 and a Text4 box. Only Text1 also gets TabStop turned off.
                Me.Controls("Text1" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text1" & J).Visible = False
                Me.Controls("Text1" & J).TabIndex = 0
                Me.Controls("Text1" & J).TabStop = False
                Me.Controls("Text4" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text4" & J).Visible = False
                Me.Controls("Text4" & J).TabIndex = 0
                ' For the two families in this block, clearing is grouped under one test, so both
                ' boxes at the same index are wiped or kept together.
                If FormBgn = "Y" Then
                    Me.Controls("Text1" & J).Text = ""
                    Me.Controls("Text4" & J).Text = ""
                End If
            End If
            If J <= 110 Then
                ' The Label4 family also spans all 111 indexes, like Label1, Text1 and Text4, but
                ' its members keep their TabStop setting.
                Me.Controls("Label4" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label4" & J).Visible = False
                Me.Controls("Label4" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label4" & J).Text = ""
                End If
            End If
            If J <= 10 Then
                ' The Label5 family runs from Label50 to Label510, which is 11 labels.
                Me.Controls("Label5" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label5" & J).Visible = False
                Me.Controls("Label5" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label5" & J).Text = ""
                End If
            End If
            If J <= 50 Then
                ' Label2 and Text2 share the bound 50, giving 51 labels and 51 text boxes with
                ' matching indexes from 0 to 50.
                Me.Controls("Label2" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Label2" & J).Visible = False
                Me.Controls("Label2" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Label2" & J).Text = ""
                End If
                Me.Controls("Text2" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text2" & J).Visible = False
                Me.Controls("Text2" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text2" & J).Text = ""
                End If
            End If
            If J <= 40 Then
                ' The Text3 family covers 41 boxes, from Text30 to Text340, the same range as
                ' Label3 and Text7.
                Me.Controls("Text3" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text3" & J).Visible = False
                Me.Controls("Text3" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text3" & J).Text = ""
                End If
            End If
            If J <= 20 Then
                ' The Text5 family covers Text50 to Text520, which is 21 boxes.
                Me.Controls("Text5" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text5" & J).Visible = False
                Me.Controls("Text5" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text5" & J).Text = ""
                End If
            End If
            If J <= 25 Then
                ' The Text6 family has its own bound of 25, so Text60 to Text625 are handled (26
                ' boxes).
                Me.Controls("Text6" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text6" & J).Visible = False
                Me.Controls("Text6" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text6" & J).Text = ""
                End If
            End If
            If J <= 40 Then
                Me.Controls("Text7" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text7" & J).Visible = False
                Me.Controls("Text7" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text7" & J).Text = ""
                End If
            End If
            If J <= 110 Then
                ' The Text8 family spans the whole loop range, Text80 to Text8110.
                Me.Controls("Text8" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("Text8" & J).Visible = False
                Me.Controls("Text8" & J).TabIndex = 0
                If FormBgn = "Y" Then
                    Me.Controls("Text8" & J).Text = ""
                End If
            End If
            If J <= 5 Then
                ' The option controls sit inside frames, not directly on the form. The search by
                ' name uses the frame's own Controls collection, because the form's collection
                ' only holds its direct children. Their text is never cleared, whatever the value
                ' of FormBgn.
                FramWord.Controls("OptWord" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramWord.Controls("OptWord" & J).Visible = False
            End If
            If J <= 4 Then
                ' OptDocKind, OptDci and OptIndex share the bound 4 and run from index 0 to 4.
                ' Each lookup goes to its own frame, so the frame named must directly contain that
                ' control.
                FramDocKind.Controls("OptDocKind" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & J).Visible = False
                FramDocKind.Controls("OptDocKind" & J).TabIndex = 0
                FramDci.Controls("OptDci" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDci.Controls("OptDci" & J).Visible = False
                FramDci.Controls("OptDci" & J).TabIndex = 0
                FramIndex.Controls("OptIndex" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramIndex.Controls("OptIndex" & J).Visible = False
                FramIndex.Controls("OptIndex" & J).TabIndex = 0
            End If
            If J <= 3 Then
                ' The OptDes family covers OptDes0 to OptDes3 inside FramDes.
                FramDes.Controls("OptDes" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDes.Controls("OptDes" & J).Visible = False
                FramDes.Controls("OptDes" & J).TabIndex = 0
            End If
            If J <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec run for J = 0 to 2. Note that OptPSRec is
                ' looked up inside FramPiCsRec, so the frame and the option do not share a name
                ' stem.
                FramPage.Controls("OptPage" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPage.Controls("OptPage" & J).Visible = False
                FramPage.Controls("OptPage" & J).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPrtKind.Controls("OptPrtKind" & J).Visible = False
                FramPrtKind.Controls("OptPrtKind" & J).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls("OptPSRec" & J).Visible = False
                FramPiCsRec.Controls("OptPSRec" & J).TabIndex = 0
            End If
            ' The lower test skips J = 0, so these four families are numbered from 1: for example
            ' OptBnd1 and OptBnd2 exist, and no OptBnd0 is looked up.
            If J > 0 And J <= 2 Then
                FramBnd.Controls("OptBnd" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramBnd.Controls("OptBnd" & J).Visible = False
                FramBnd.Controls("OptBnd" & J).TabIndex = 0
                FramOmk.Controls("OptOmk" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramOmk.Controls("OptOmk" & J).Visible = False
                FramOmk.Controls("OptOmk" & J).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameAcnt.Controls("OptAcnt" & J).Visible = False
                FrameAcnt.Controls("OptAcnt" & J).TabIndex = 0
                FrameStk.Controls("OptStk" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameStk.Controls("OptStk" & J).Visible = False
                FrameStk.Controls("OptStk" & J).TabIndex = 0
            End If
            If J <= 1 Then
                ' The J <= 1 block covers index 0 and 1 for three frame option families and for
                ' CmdMea0 and CmdMea1 on the form.
                FramPaper.Controls("OptPaper" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPaper.Controls("OptPaper" & J).Visible = False
                FramPaper.Controls("OptPaper" & J).TabIndex = 0
                FramSign.Controls("OptSign" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramSign.Controls("OptSign" & J).Visible = False
                FramSign.Controls("OptSign" & J).TabIndex = 0
                FramVer.Controls("OptVer" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramVer.Controls("OptVer" & J).Visible = False
                FramVer.Controls("OptVer" & J).TabIndex = 0
                Me.Controls("CmdMea" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls("CmdMea" & J).Visible = False
                Me.Controls("CmdMea" & J).TabIndex = 0
            End If
            If J <= 10 Then
                ' The OptDpt family in FramDept covers OptDpt0 to OptDpt10. The nested test then
                ' limits the OptItem family to indexes 0 to 8 within the same pass.
                FramDept.Controls("OptDpt" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDept.Controls("OptDpt" & J).Visible = False
                FramDept.Controls("OptDpt" & J).TabIndex = 0
                If J <= 8 Then
                    FrameItemType.Controls("OptItem" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                    FrameItemType.Controls("OptItem" & J).Visible = False
                    FrameItemType.Controls("OptItem" & J).TabIndex = 0
                End If
            End If
            If J <= 20 Then
                ' With the bound 20, FramNbr must hold OptNbr0 to OptNbr20. FramDocKind must hold
                ' OptDocKind0 to OptDocKind20, so indexes 0 to 4 of that family are set a second
                ' time on the same pass.
                FramNbr.Controls("OptNbr" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramNbr.Controls("OptNbr" & J).Visible = False
                FramNbr.Controls("OptNbr" & J).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls("OptDocKind" & J).Visible = False
                FramDocKind.Controls("OptDocKind" & J).TabIndex = 0
            End If
            If J <= 1 Then
                ' The OptQty family covers OptQty0 and OptQty1 inside FramQty.
                FramQty.Controls("OptQty" & J).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramQty.Controls("OptQty" & J).Visible = False
                FramQty.Controls("OptQty" & J).TabIndex = 0
            End If
        Next
        ' From here on each single control is named directly, so no lookup by name is involved.
        ' Each property assignment creates a separate Font object, as in the loop.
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
        ' CmdSameNo0 and CmdSameNo1 are hidden both before and after their font is set. The end
        ' result matches the other buttons.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0

        CmdAray1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' The frames themselves are hidden after their options have been hidden one by one inside
        ' the loop. Hiding a container hides its children on screen. Because each option is also
        ' hidden on its own, showing a frame later does not show its options until code makes them
        ' visible.
        FramBnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0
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
        FrameStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' OptStdPk and OptNoStd are handled by their own names, not through a frame's Controls
        ' lookup, so they need no numbered stem.
        OptStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        ' FrameDelivery and its two named options, OptFcty and OptWhouse, are hidden here,
        ' together with the frame.
        FrameDelivery.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        ' CmdItmCsRec was already set earlier in this sequence, and setting it again gives the
        ' same values.
        FrameItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids get different handling from one another: DGd1 gets all three settings, DGd9
        ' only visibility and tab order, and DGd3 only visibility and font.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' FramQty is hidden last. Its OptQty options were already hidden inside the loop.
        FramQty.Visible = False
        FramQty.Font = New System.Drawing.Font("細明體", 9 * FontRate)
    End Sub
End Class
