' Resets every control on the form to a hidden, uniformly styled state. ControlHide runs one
' counter from 0 to 110 and uses it to build the names of numbered control families, each of which
' is only touched while the counter is within that family's own range. It then handles the form's
' fixed, individually declared buttons, check boxes, frames, option buttons, grids and combo box.
' Each control gets the 細明體 font scaled by ProSinMdl01.FontRate, is hidden and has its TabIndex
' set to 0. Only when ProSinMdl01.FormBgn equals "Y" is the text of the numbered labels, text
' boxes and buttons also cleared.
Option Explicit On
Imports ADODB.DataTypeEnum
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each If block below guards one family with its highest index, so the families share the
    ''' single loop counter. For example, at I = 30 only the blocks for bounds of 30 or more run
    ''' (Label1, Label3, Text1, Text4, Label4, Label2, Text2, Text3, Text7, Text8). All families
    ''' start at index 0 except OptBnd, OptOmk, OptAcnt and OptStk, which start at 1.
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer
        ' 110 is the largest bound used by any family, so the "I <= 110" guards are always true
        ' inside this loop. Raising a family above 110 also means raising this limit.
        For I = 0 To 110
            If I <= 20 Then
                ' The size is FontRate times 9 points. A FontRate of 1 gives 9-point text and 1.5
                ' gives 13.5-point text. A new Font object is built for every control on every
                ' call.
                Controls("Cmd0" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                ' Names are the prefix followed by the counter with no padding, so I = 7 gives
                ' "Cmd07" and I = 12 gives "Cmd012". The string indexer of a ControlCollection
                ' searches only that collection's direct children and returns Nothing when no name
                ' matches. Every name from Cmd00 to Cmd020 must therefore sit directly on the
                ' form, or setting the property raises a NullReferenceException.
                Controls("Cmd0" & I).Visible = False : Controls("Cmd0" & I).TabIndex = 0
                ' Only the exact value "Y" clears the caption. With any other value, including an
                ' empty string, the existing caption is kept while the control is still hidden.
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd0" & I).Text = ""
            End If
            If I <= 20 Then
                ' At I = 3 this builds "Cmd13", so the family covers the 21 buttons Cmd10 to
                ' Cmd120.
                Controls("Cmd1" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Cmd1" & I).Visible = False : Controls("Cmd1" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If
            If I <= 10 Then
                Controls("Cmd1" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Cmd1" & I).Visible = False : Controls("Cmd1" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd1" & I).Text = ""
            End If
            If I <= 10 Then
                ' Covers the 11 buttons Cmd40 to Cmd410.
                Controls("Cmd4" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Cmd4" & I).Visible = False : Controls("Cmd4" & I).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Controls("Cmd4" & I).Text = ""
            End If
            If I <= 5 Then
                ' LblNbr and TxtNbr are handled as pairs with the same index, from 0 to 5.
                Controls("LblNbr" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                ' On a line joined by colons, the single-line If takes every statement after Then
                ' as part of its body. Any statement appended after the Text assignment would only
                ' run when FormBgn is "Y".
                Controls("LblNbr" & I).Visible = False : Controls("LblNbr" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("LblNbr" & I).Text = ""
                Controls("TxtNbr" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("TxtNbr" & I).Visible = False : Controls("TxtNbr" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("TxtNbr" & I).Text = ""
            End If

            If I <= 20 Then
                Controls("LblExp" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("LblExp" & I).Visible = False : Controls("LblExp" & I).TabIndex = 0
                ' Setting the colour here puts blue back on every call, so any colour assigned to
                ' these labels elsewhere is undone.
                Controls("LblExp" & I).ForeColor = System.Drawing.Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then Controls("LblExp" & I).Text = ""
            End If
            If I <= 3 Then
                ' Covers CmdOdQtSt0 to CmdOdQtSt3.
                Controls("CmdOdQtSt" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdOdQtSt" & I).Visible = False : Controls("CmdOdQtSt" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("CmdOdQtSt" & I).Text = ""
            End If

            If I <= 2 Then
                ' Covers CmdChoose0 to CmdChoose2.
                Controls("CmdChoose" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdChoose" & I).Visible = False : Controls("CmdChoose" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("CmdChoose" & I).Text = ""
            End If

            If I <= 5 Then
                ' CmdReturn0 to CmdReturn5 are separate controls from the unnumbered CmdReturn
                ' handled after the loop.
                Controls("CmdReturn" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdReturn" & I).Visible = False : Controls("CmdReturn" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("CmdReturn" & I).Text = ""
            End If

            ' Builds names such as "Label10", "Label150" and "Label1110", which are 111 labels in
            ' all.
            If I <= 110 Then
                Controls("Label1" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                ' Label1 and Text1 are the only families whose TabStop is also turned off. The
                ' other families keep whatever TabStop value they already have.
                Controls("Label1" & I).Visible = False : Controls("Label1" & I).TabIndex = 0 : Controls("Label1" & I).TabStop = False : If ProSinMdl01.FormBgn = "Y" Then Controls("Label1" & I).Text = ""
            End If

            ' Covers Label30 to Label340.
            If I <= 40 Then
                Controls("Label3" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label3" & I).Visible = False : Controls("Label3" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Label3" & I).Text = ""
            End If

            If I <= 110 Then
                ' Text1 and Text4 share a block, so both families always cover the same 0 to 110
                ' range.
                Controls("Text1" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text1" & I).Visible = False : Controls("Text1" & I).TabIndex = 0 : Controls("Text1" & I).TabStop = False
                Controls("Text4" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text4" & I).Visible = False : Controls("Text4" & I).TabIndex = 0
                ' Both text boxes with the same index are cleared together or left as they are
                ' together.
                If ProSinMdl01.FormBgn = "Y" Then
                    Controls("Text1" & I).Text = ""
                    Controls("Text4" & I).Text = ""
                End If
            End If

            If I <= 110 Then
                ' Covers Label40 to Label4110.
                Controls("Label4" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label4" & I).Visible = False : Controls("Label4" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Label4" & I).Text = ""
            End If
            If I <= 10 Then
                ' Covers Label50 to Label510.
                Controls("Label5" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label5" & I).Visible = False : Controls("Label5" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Label5" & I).Text = ""
            End If

            If I <= 50 Then
                ' Label2 and Text2 are handled as pairs with the same index, from 0 to 50.
                Controls("Label2" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Label2" & I).Visible = False : Controls("Label2" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Label2" & I).Text = ""
                Controls("Text2" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text2" & I).Visible = False : Controls("Text2" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Text2" & I).Text = ""
            End If
            If I <= 40 Then
                ' Covers Text30 to Text340.
                Controls("Text3" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text3" & I).Visible = False : Controls("Text3" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Text3" & I).Text = ""
            End If

            If I <= 20 Then
                ' Covers Text50 to Text520.
                Controls("Text5" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text5" & I).Visible = False : Controls("Text5" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Text5" & I).Text = ""
            End If
            If I <= 25 Then
                ' Covers Text60 to Text625.
                Controls("Text6" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text6" & I).Visible = False : Controls("Text6" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Text6" & I).Text = ""
            End If
            If I <= 40 Then
                ' Covers Text70 to Text740.
                Controls("Text7" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text7" & I).Visible = False : Controls("Text7" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Text7" & I).Text = ""
            End If

            If I <= 110 Then
                ' Covers Text80 to Text8110.
                Controls("Text8" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("Text8" & I).Visible = False : Controls("Text8" & I).TabIndex = 0 : If ProSinMdl01.FormBgn = "Y" Then Controls("Text8" & I).Text = ""
            End If

            If I <= 5 Then
                ' These option buttons are children of their frame, so they are looked up through
                ' the frame's own Controls collection and not the form's. Their text is never
                ' cleared, and for OptWord the TabIndex is left unchanged.
                FramWord.Controls("OptWord" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramWord.Controls("OptWord" & I).Visible = False
            End If

            If I <= 4 Then
                ' OptDocKind, OptDci and OptIndex cover indexes 0 to 4, each within its own frame.
                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False : FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
                FramDci.Controls("OptDci" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDci.Controls("OptDci" & I).Visible = False : FramDci.Controls("OptDci" & I).TabIndex = 0
                FramIndex.Controls("OptIndex" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramIndex.Controls("OptIndex" & I).Visible = False : FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If

            If I <= 3 Then
                ' Covers OptDes0 to OptDes3 inside FramDes.
                FramDes.Controls("OptDes" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDes.Controls("OptDes" & I).Visible = False : FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            If I <= 2 Then
                ' OptPage, OptPrtKind and OptPSRec each cover indexes 0 to 2 within their own
                ' frames.
                FramPage.Controls("OptPage" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPage.Controls("OptPage" & I).Visible = False : FramPage.Controls("OptPage" & I).TabIndex = 0

                FramPrtKind.Controls("OptPrtKind" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & I).Visible = False : FramPrtKind.Controls("OptPrtKind" & I).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & I).Visible = False : FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If

            ' The lower bound skips I = 0, so names such as OptBnd0 are never looked up. VB's And
            ' evaluates both comparisons, which has no side effect here.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramBnd.Controls("OptBnd" & I).Visible = False : FramBnd.Controls("OptBnd" & I).TabIndex = 0
                FramOmk.Controls("OptOmk" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramOmk.Controls("OptOmk" & I).Visible = False : FramOmk.Controls("OptOmk" & I).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & I).Visible = False : FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
                FrameStk.Controls("OptStk" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FrameStk.Controls("OptStk" & I).Visible = False : FrameStk.Controls("OptStk" & I).TabIndex = 0
            End If

            If I <= 1 Then
                ' OptPaper, OptSign and OptVer cover indexes 0 and 1 inside their frames. CmdMea0
                ' and CmdMea1 are looked up on the form itself.
                FramPaper.Controls("OptPaper" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramPaper.Controls("OptPaper" & I).Visible = False : FramPaper.Controls("OptPaper" & I).TabIndex = 0

                FramSign.Controls("OptSign" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramSign.Controls("OptSign" & I).Visible = False : FramSign.Controls("OptSign" & I).TabIndex = 0

                FramVer.Controls("OptVer" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramVer.Controls("OptVer" & I).Visible = False : FramVer.Controls("OptVer" & I).TabIndex = 0

                Controls("CmdMea" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                Controls("CmdMea" & I).Visible = False : Controls("CmdMea" & I).TabIndex = 0
            End If

            If I <= 10 Then
                ' OptDpt runs from 0 to 10. The nested guard limits OptItem to 0 to 8 because that
                ' block can only be reached inside the outer range.
                FramDept.Controls("OptDpt" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDept.Controls("OptDpt" & I).Visible = False : FramDept.Controls("OptDpt" & I).TabIndex = 0

                If I <= 8 Then
                    FrameItemType.Controls("OptItem" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                    FrameItemType.Controls("OptItem" & I).Visible = False : FrameItemType.Controls("OptItem" & I).TabIndex = 0
                End If
            End If

            If I <= 20 Then
                ' OptNbr covers 0 to 20. OptDocKind is looked up again here up to 20, so
                ' FramDocKind must contain OptDocKind0 through OptDocKind20, and indexes 0 to 4
                ' are styled twice in the same pass.
                FramNbr.Controls("OptNbr" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramNbr.Controls("OptNbr" & I).Visible = False : FramNbr.Controls("OptNbr" & I).TabIndex = 0

                FramDocKind.Controls("OptDocKind" & I).Font = New Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & I).Visible = False : FramDocKind.Controls("OptDocKind" & I).TabIndex = 0
            End If
        Next I


        ' From here on, controls are referenced through their declared fields and not by name
        ' strings, so no runtime name lookup is involved.
        CmdPrt.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrt.Visible = False : CmdPrt.TabIndex = 0
        CmdPrtA.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtA.Visible = False : CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDocKind.Visible = False : CmdDocKind.TabIndex = 0
        CmdSave.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSave.Visible = False : CmdSave.TabIndex = 0
        CmdDo.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDo.Visible = False : CmdDo.TabIndex = 0
        CmdEnd.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEnd.Visible = False : CmdEnd.TabIndex = 0
        CmdEsc.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEsc.Visible = False : CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdHiLowRtn.Visible = False : CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdJalrinex.Visible = False : CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPiOdr.Visible = False : CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdToWord.Visible = False : CmdToWord.TabIndex = 0
        ChkToDbs.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDbs.Visible = False : ChkToDbs.TabIndex = 0
        ChkToDes.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDes.Visible = False : ChkToDes.TabIndex = 0
        CmdPict.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPict.Visible = False : CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False : CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtSend.Visible = False : CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtMore.Visible = False : CmdPrtMore.TabIndex = 0
        CmdReturn.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdReturn.Visible = False : CmdReturn.TabIndex = 0
        CmdSameNo0.Visible = False : CmdSameNo0.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo0.Visible = False : CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False : CmdSameNo1.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo1.Visible = False : CmdSameNo1.TabIndex = 0

        CmdAray0.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray0.Visible = False : CmdAray0.TabIndex = 0
        CmdAray1.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray1.Visible = False : CmdAray1.TabIndex = 0
        CmdAray2.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray2.Visible = False : CmdAray2.TabIndex = 0

        ' A child's own Visible property is not reset when its frame is shown again. Showing one
        ' of these frames later does not reveal the option buttons hidden in the loop, and each
        ' one must be made visible separately.
        FramBnd.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramBnd.Visible = False : FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDci.Visible = False : FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDes.Visible = False : FramDes.TabIndex = 0

        FramKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramKind.Visible = False : FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramNbr.Visible = False : FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramIndex.Visible = False : FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramOmk.Visible = False : FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPage.Visible = False : FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPaper.Visible = False : FramPaper.TabIndex = 0
        FramDocKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDocKind.Visible = False : FramDocKind.TabIndex = 0
        FramSign.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramSign.Visible = False : FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameAcnt.Visible = False : FrameAcnt.TabIndex = 0
        FrameStk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStk.Visible = False : FrameStk.TabIndex = 0
        FramVer.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramVer.Visible = False : FramVer.TabIndex = 0
        FramWord.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramWord.Visible = False : FramWord.TabIndex = 0
        FramPrtKind.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPrtKind.Visible = False : FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramPiCsRec.Visible = False : FramPiCsRec.TabIndex = 0
        FramDept.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FramDept.Visible = False : FramDept.TabIndex = 0

        ' These frames and option buttons have fixed names and no numbered family, so each is
        ' handled by its field.
        FrameStdPk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStdPk.Visible = False : FrameStdPk.TabIndex = 0
        OptStdPk.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptStdPk.Visible = False : OptStdPk.TabIndex = 0
        OptNoStd.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptNoStd.Visible = False : OptNoStd.TabIndex = 0
        FrameDelivery.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameDelivery.Visible = False : FrameDelivery.TabIndex = 0
        OptFcty.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptFcty.Visible = False : OptFcty.TabIndex = 0
        OptWhouse.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        OptWhouse.Visible = False : OptWhouse.TabIndex = 0

        FrameItemType.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        FrameItemType.Visible = False : FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False : CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItemType.Visible = False : CmdItemType.TabIndex = 0

        ' DGd1 gets the full treatment. DGd9 is only hidden and given TabIndex 0 with its font
        ' left unchanged. DGd3 is hidden and given the font but keeps its TabIndex. Combo1 is
        ' handled like the buttons.
        DGd1.Visible = False : DGd1.TabIndex = 0
        DGd1.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        DGd9.Visible = False : DGd9.TabIndex = 0
        DGd3.Visible = False : DGd3.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
        Combo1.Font = New Font("細明體", ProSinMdl01.FontRate * 9) : Combo1.TabIndex = 0 : Combo1.Visible = False
    End Sub

End Class
