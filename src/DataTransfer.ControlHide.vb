' Resets the form to a blank state before a layout is drawn. One pass over the index 0 to 110
' builds control names by joining a family prefix and the index, and looks each name up in the
' form's or a frame's Controls collection. A long run of directly referenced buttons, frames,
' grids and a combo box follows the loop. The font size and the text-clearing switch are both read
' from QuareTecMdl01 on every use, so the routine must run after those values are set. Any code
' that needs a control shown must run after it.
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides every control a layout may use and gives each the standard font at the user's scale.
    ''' Each layout is expected to re-show only its own controls afterwards. Captions and entered
    ''' values are wiped only while QuareTecMdl01.FormBgn is "Y". Any other value leaves them in
    ''' place across a layout change.
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer
        ' Each name is looked up as a string at run time. If a name is absent from the collection,
        ' the indexer returns Nothing and the next property access throws NullReferenceException.
        ' Every prefix therefore needs every index from its lower bound up to its ceiling to
        ' exist.
        For I = 0 To 110
            If I <= 20 Then
                ' The size is FontRate times nine points, so a FontRate of 1.25 gives 11.25 pt and
                ' 1 gives 9 pt. The Font constructor throws ArgumentException for a size that is
                ' zero or negative, so FontRate must be positive before this runs.
                Controls("Cmd0" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd0" & I).Visible = False
                ' Every control ends with TabIndex 0. Tab order among equal indexes falls back to
                ' z-order, so a layout that wants a specific order must assign its own TabIndex
                ' values after this call.
                Controls("Cmd0" & I).TabIndex = 0
                ' FormBgn is compared afresh on each line rather than once per pass. Only Text is
                ' wiped, and other properties such as Font and Visible are reset whatever its
                ' value.
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd0" & I).Text = ""
            End If
            ' Names come from plain concatenation with no padding. "Cmd1" joined with 0 is
            ' "Cmd10", with 5 is "Cmd15", and with 20 is "Cmd120", so the family needs all 21
            ' controls from Cmd10 to Cmd120.
            If I <= 20 Then
                Controls("Cmd1" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd1" & I).Visible = False
                Controls("Cmd1" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If
            If I <= 10 Then
                Controls("Cmd1" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd1" & I).Visible = False
                Controls("Cmd1" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If
            ' The Cmd4 family runs from index 0 to 10, which is eleven controls, Cmd40 through
            ' Cmd410.
            If I <= 10 Then
                Controls("Cmd4" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Cmd4" & I).Visible = False
                Controls("Cmd4" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Cmd4" & I).Text = ""
            End If
            ' The numbered labels and text boxes share the bound 5, so each LblNbr index from 0 to
            ' 5 needs a matching TxtNbr control of the same index.
            If I <= 5 Then
                Controls("LblNbr" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("LblNbr" & I).Visible = False
                Controls("LblNbr" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("LblNbr" & I).Text = ""
                Controls("TxtNbr" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("TxtNbr" & I).Visible = False
                Controls("TxtNbr" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("TxtNbr" & I).Text = ""
            End If
            ' The LblExp family covers indexes 0 to 20, from LblExp0 to LblExp20.
            If I <= 20 Then
                Controls("LblExp" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("LblExp" & I).Visible = False
                Controls("LblExp" & I).TabIndex = 0
                ' ForeColor is forced back to blue on every call. Any other colour a layout gave
                ' one of these labels is lost at the next reset and must be reapplied.
                Controls("LblExp" & I).ForeColor = Color.Blue
                If QuareTecMdl01.FormBgn = "Y" Then Controls("LblExp" & I).Text = ""
            End If
            ' The CmdOdQtSt family covers indexes 0 to 3, and CmdChoose below covers 0 to 2.
            If I <= 3 Then
                Controls("CmdOdQtSt" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdOdQtSt" & I).Visible = False
                Controls("CmdOdQtSt" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("CmdOdQtSt" & I).Text = ""
            End If
            If I <= 2 Then
                Controls("CmdChoose" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdChoose" & I).Visible = False
                Controls("CmdChoose" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("CmdChoose" & I).Text = ""
            End If
            ' The CmdReturn family covers indexes 0 to 5. It is separate from the single CmdReturn
            ' button reset after the loop.
            If I <= 5 Then
                Controls("CmdReturn" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdReturn" & I).Visible = False
                Controls("CmdReturn" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("CmdReturn" & I).Text = ""
            End If
            ' The bound equals the loop's end, so the test always passes and all 111 names from
            ' "Label10" to "Label1110" are required.
            If I <= 110 Then
                Controls("Label1" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label1" & I).Visible = False
                Controls("Label1" & I).TabIndex = 0
                ' TabStop stays False after this call. A layout that wants keyboard focus to reach
                ' one of these labels must set it back to True itself.
                Controls("Label1" & I).TabStop = False
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label1" & I).Text = ""
            End If
            If I <= 40 Then
                Controls("Label3" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label3" & I).Visible = False
                Controls("Label3" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label3" & I).Text = ""
            End If
            ' Text1 and Text4 share one index, so each of the 111 indexes needs both a Text1 and a
            ' Text4 control.
            If I <= 110 Then
                Controls("Text1" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text1" & I).Visible = False
                Controls("Text1" & I).TabIndex = 0
                ' Only the Text1 boxes lose their tab stop here. Text4, Text8 and the other text
                ' families keep whatever TabStop they had.
                Controls("Text1" & I).TabStop = False
                Controls("Text4" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text4" & I).Visible = False
                Controls("Text4" & I).TabIndex = 0
                ' Under the switch, both boxes of a pair are emptied together, so Text1 and Text4
                ' at the same index never keep different leftover values across a reset.
                If QuareTecMdl01.FormBgn = "Y" Then
                    Controls("Text1" & I).Text = ""
                    Controls("Text4" & I).Text = ""
                End If
            End If
            ' The Label4 family also spans the full 0 to 110 range, which is 111 controls.
            If I <= 110 Then
                Controls("Label4" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label4" & I).Visible = False
                Controls("Label4" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label4" & I).Text = ""
            End If
            ' The Label5 family covers indexes 0 to 10.
            If I <= 10 Then
                Controls("Label5" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label5" & I).Visible = False
                Controls("Label5" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label5" & I).Text = ""
            End If
            ' Label2 and Text2 are paired over indexes 0 to 50, which is 51 label and box pairs.
            If I <= 50 Then
                Controls("Label2" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Label2" & I).Visible = False
                Controls("Label2" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Label2" & I).Text = ""
                Controls("Text2" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text2" & I).Visible = False
                Controls("Text2" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text2" & I).Text = ""
            End If
            ' The Text3 family covers indexes 0 to 40, Text5 below covers 0 to 20, Text6 covers 0
            ' to 25 and Text7 covers 0 to 40.
            If I <= 40 Then
                Controls("Text3" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text3" & I).Visible = False
                Controls("Text3" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text3" & I).Text = ""
            End If
            If I <= 20 Then
                Controls("Text5" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text5" & I).Visible = False
                Controls("Text5" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                Controls("Text6" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text6" & I).Visible = False
                Controls("Text6" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text6" & I).Text = ""
            End If
            If I <= 40 Then
                Controls("Text7" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text7" & I).Visible = False
                Controls("Text7" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text7" & I).Text = ""
            End If
            ' Text8 is the last full-range family, with 111 boxes from Text80 to Text8110.
            If I <= 110 Then
                Controls("Text8" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("Text8" & I).Visible = False
                Controls("Text8" & I).TabIndex = 0
                If QuareTecMdl01.FormBgn = "Y" Then Controls("Text8" & I).Text = ""
            End If
            ' Option buttons are looked up through their frame's own Controls collection because
            ' the string indexer searches only direct children. These OptWord buttons keep their
            ' TabIndex, and their Text is never wiped.
            If I <= 5 Then
                FramWord.Controls("OptWord" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                ' Hiding each option one by one means that later showing FramWord alone shows an
                ' empty frame. A layout must also show the options it wants.
                FramWord.Controls("OptWord" & I).Visible = False
            End If
            ' OptDocKind, OptDci and OptIndex each run from 0 to 4 here, and each is found inside
            ' its own frame.
            If I <= 4 Then
                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
                FramDci.Controls("OptDci" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDci.Controls("OptDci" & I).Visible = False
                FramDci.Controls("OptDci" & I).TabIndex = 0
                FramIndex.Controls("OptIndex" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramIndex.Controls("OptIndex" & I).Visible = False
                FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            ' The OptDes buttons in FramDes cover indexes 0 to 3.
            If I <= 3 Then
                FramDes.Controls("OptDes" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDes.Controls("OptDes" & I).Visible = False
                FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            ' OptPage, OptPrtKind and OptPSRec each have indexes 0 to 2. OptPSRec lives in the
            ' frame named FramPiCsRec.
            If I <= 2 Then
                FramPage.Controls("OptPage" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPage.Controls("OptPage" & I).Visible = False
                FramPage.Controls("OptPage" & I).TabIndex = 0
                FramPrtKind.Controls("OptPrtKind" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False
                FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False
                FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If
            ' The lower limit skips index 0, so these four families are touched only at indexes 1
            ' and 2. Any control numbered 0 in these frames keeps its current state.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramBnd.Controls("OptBnd" & I).Visible = False
                FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramOmk.Controls("OptOmk" & I).Visible = False
                FramOmk.Controls("OptOmk" & I).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & I).Visible = False
                FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
                FrameStk.Controls("OptStk" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FrameStk.Controls("OptStk" & I).Visible = False
                FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If
            ' Indexes 0 and 1 are reset here. CmdMea is a form-level button, unlike the three
            ' frame-held option families beside it.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramPaper.Controls("OptPaper" & I).Visible = False
                FramPaper.Controls("OptPaper" & I).TabIndex = 0
                FramSign.Controls("OptSign" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramSign.Controls("OptSign" & I).Visible = False
                FramSign.Controls("OptSign" & I).TabIndex = 0
                FramVer.Controls("OptVer" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramVer.Controls("OptVer" & I).Visible = False
                FramVer.Controls("OptVer" & I).TabIndex = 0
                Controls("CmdMea" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                Controls("CmdMea" & I).Visible = False
                Controls("CmdMea" & I).TabIndex = 0
            End If
            ' OptDpt in FramDept covers 0 to 10. The nested test below narrows OptItem to 0 to 8
            ' within the same pass.
            If I <= 10 Then
                FramDept.Controls("OptDpt" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDept.Controls("OptDpt" & I).Visible = False
                FramDept.Controls("OptDpt" & I).TabIndex = 0
                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                    FrameItemType.Controls("OptItem" & I).Visible = False
                    FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If
            ' OptNbr covers 0 to 20. The OptDocKind lookup here spans 0 to 20 as well, so
            ' FramDocKind must hold OptDocKind0 through OptDocKind20 or this line throws.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramNbr.Controls("OptNbr" & I).Visible = False
                FramNbr.Controls("OptNbr" & I).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False
                FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next I
        ' Controls from here on are referenced by field rather than by built name, so a missing
        ' one fails at compile time instead of at run time. Their Text is never wiped, whatever
        ' FormBgn holds.
        CmdPrt.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0
        CmdSave.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0
        CmdEsc.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ' Only font, visibility and tab order are reset for the check boxes. Their Checked state
        ' carries over into the next layout.
        ChkToDbs.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        CmdReturn.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        ' CmdSameNo0 and CmdSameNo1 end hidden with the scaled font and TabIndex 0, the same as
        ' the other buttons.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' A hidden frame also hides its children. Because the loop already hid each option inside,
        ' re-showing a frame needs both the frame and the wanted options set visible.
        FramBnd.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0
        FrameStdPk.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        ' OptStdPk and OptNoStd, along with OptFcty and OptWhouse below, are reached as form
        ' fields even if a frame holds them. Their Checked state is left untouched.
        OptStdPk.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        ' FrameDelivery and FrameItemType are hidden and reset like the other frames. Their option
        ' buttons are handled separately.
        FrameDelivery.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        FrameItemType.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The three grids are hidden. DGd9 keeps its current font and DGd3 keeps its current
        ' TabIndex, since only the other properties are set for them.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        ' Only the combo box's font, tab order and visibility are reset. Its items and displayed
        ' text remain across layouts even when FormBgn is "Y".
        Combo1.Font = New Font("細明體", QuareTecMdl01.FontRate * 9)
        Combo1.TabIndex = 0
        Combo1.Visible = False

    End Sub
End Class
