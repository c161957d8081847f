' Puts the form's controls back into a hidden, uniformly styled state through the single routine
' ControlHide. Each control it reaches gets a new 細明體 font sized at ProSinMdl01.FontRate times 9
' points and is made invisible, and most also get TabIndex 0. Numbered control families are found
' by building a name from a prefix plus the loop counter and looking it up by name, either on the
' form itself or inside the frame that holds the option buttons. When ProSinMdl01.FormBgn is "Y",
' the text of most families on the form itself is also cleared. Single, separately named buttons,
' frames and grids are handled one by one after the loop.
Imports ADODB
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every numbered family in one pass and then the standalone controls. Visibility is only
    ''' ever switched off here, so any control a screen needs must be shown again after this call.
    ''' FontRate and FormBgn are read from ProSinMdl01 on each use rather than cached, so they must
    ''' be set before the call.
    ''' </summary>
    Sub ControlHide()
        Dim K As Integer
        ' The counter runs from 0 to 110 because 110 is the largest family size. Each If below
        ' caps its own family, so a family with bound n covers the n + 1 controls numbered 0
        ' through n. For example, the "Cmd2" block stops after K = 5 and touches Cmd20 to Cmd25.
        For K = 0 To 110
            If K <= 9 Then
                ' The name is the prefix followed by K with no padding, so K = 3 looks up "Cmd03".
                ' The string lookup on the form's Controls collection searches only the form's
                ' direct children and yields Nothing when no control has that name. In that case
                ' the property access throws, so every name in each range must exist directly on
                ' the form. Each control gets its own Font object. A FontRate of 1.5, for example,
                ' gives 13.5 points, and a rate that makes the size zero or negative makes the
                ' Font constructor throw ArgumentException.
                Me.Controls("Cmd0" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd0" & K).Visible = False
                ' All hidden controls share TabIndex 0, so among equal indexes the tab order falls
                ' back to the container's z-order until a caller assigns real indexes.
                Me.Controls("Cmd0" & K).TabIndex = 0
                ' Captions are cleared only when FormBgn is exactly "Y". Any other value keeps the
                ' existing text and changes only font, visibility and tab index.
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd0" & K).Text = ""
            End If
            If K <= 20 Then
                ' Because the number is appended without padding, K = 1 gives "Cmd11" and K = 10
                ' gives "Cmd110". The family therefore spans Cmd10 to Cmd120 with names of varying
                ' length.
                Me.Controls("Cmd1" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd1" & K).Visible = False
                Me.Controls("Cmd1" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd1" & K).Text = ""
            End If
            ' The K <= 5 test covers two families, the Cmd2 buttons and the LblNbr labels,
            ' numbered 0 to 5.
            If K <= 5 Then
                Me.Controls("Cmd2" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Cmd2" & K).Visible = False
                Me.Controls("Cmd2" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Cmd2" & K).Text = ""
                Me.Controls("LblNbr" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("LblNbr" & K).Visible = False
                Me.Controls("LblNbr" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblNbr" & K).Text = ""
            End If
            If K <= 5 Then
                ' The six number boxes are named directly, so their borders are set to a single
                ' line on each of the first six passes, before the box for the current K is styled
                ' and hidden.
                TxtNbr0.BorderStyle = BorderStyle.FixedSingle
                TxtNbr1.BorderStyle = BorderStyle.FixedSingle
                TxtNbr2.BorderStyle = BorderStyle.FixedSingle
                TxtNbr3.BorderStyle = BorderStyle.FixedSingle
                TxtNbr4.BorderStyle = BorderStyle.FixedSingle
                TxtNbr5.BorderStyle = BorderStyle.FixedSingle
                Me.Controls("TxtNbr" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("TxtNbr" & K).Visible = False
                Me.Controls("TxtNbr" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("TxtNbr" & K).Text = ""
            End If
            If K <= 20 Then
                ' The LblExp labels are always switched to blue text, whether or not FormBgn asks
                ' for the text to be cleared.
                Me.Controls("LblExp" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("LblExp" & K).Visible = False
                Me.Controls("LblExp" & K).TabIndex = 0
                Me.Controls("LblExp" & K).ForeColor = Color.Blue
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("LblExp" & K).Text = ""
            End If
            If K <= 3 Then
                ' With a bound of 3, this family covers CmdOdQtSt0 to CmdOdQtSt3.
                Me.Controls("CmdOdQtSt" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("CmdOdQtSt" & K).Visible = False
                Me.Controls("CmdOdQtSt" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdOdQtSt" & K).Text = ""
            End If
            If K <= 5 Then
                ' These six numbered buttons, CmdReturn0 to CmdReturn5, are separate controls from
                ' the standalone CmdReturn button handled after the loop.
                Me.Controls("CmdReturn" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("CmdReturn" & K).Visible = False
                Me.Controls("CmdReturn" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("CmdReturn" & K).Text = ""
            End If
            ' This test never fails inside this loop, so all 111 Label1 controls are processed. K
            ' = 0 looks up "Label10" and K = 110 looks up "Label1110".
            If K <= 110 Then
                Me.Controls("Label1" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label1" & K).Visible = False
                Me.Controls("Label1" & K).TabIndex = 0
                ' Turning TabStop off means that, if the labels are shown again later, the Tab key
                ' skips them until TabStop is set back to True.
                Me.Controls("Label1" & K).TabStop = False
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label1" & K).Text = ""
            End If
            If K <= 40 Then
                Me.Controls("Label3" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label3" & K).Visible = False
                Me.Controls("Label3" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label3" & K).Text = ""
            End If
            If K <= 110 Then
                ' The Text1 and Text4 families run in step over all 111 indexes. Only Text1 also
                ' loses its tab stop, so a Text4 box that is shown again can still take focus
                ' through the Tab key.
                Me.Controls("Text1" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text1" & K).Visible = False
                Me.Controls("Text1" & K).TabIndex = 0
                Me.Controls("Text1" & K).TabStop = False
                Me.Controls("Text4" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text4" & K).Visible = False
                Me.Controls("Text4" & K).TabIndex = 0
                ' One FormBgn test clears both boxes of the same index together.
                If ProSinMdl01.FormBgn = "Y" Then
                    Me.Controls("Text1" & K).Text = ""
                    Me.Controls("Text4" & K).Text = ""
                End If
            End If
            If K <= 110 Then
                Me.Controls("Label4" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label4" & K).Visible = False
                Me.Controls("Label4" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label4" & K).Text = ""
            End If
            If K <= 10 Then
                ' The Label5 family is capped at index 10, giving Label50 to Label510.
                Me.Controls("Label5" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label5" & K).Visible = False
                Me.Controls("Label5" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label5" & K).Text = ""
            End If
            If K <= 50 Then
                ' Label2 and Text2 share the bound of 50 and are handled side by side for each
                ' index.
                Me.Controls("Label2" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Label2" & K).Visible = False
                Me.Controls("Label2" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Label2" & K).Text = ""
                Me.Controls("Text2" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text2" & K).Visible = False
                Me.Controls("Text2" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text2" & K).Text = ""
            End If
            If K <= 40 Then
                ' Text3 goes up to index 40, Text5 up to 20, Text6 up to 25 and Text7 up to 30.
                ' Text8 then runs over the full 0 to 110.
                Me.Controls("Text3" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text3" & K).Visible = False
                Me.Controls("Text3" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text3" & K).Text = ""
            End If
            If K <= 20 Then
                Me.Controls("Text5" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text5" & K).Visible = False
                Me.Controls("Text5" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text5" & K).Text = ""
            End If
            If K <= 25 Then
                Me.Controls("Text6" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text6" & K).Visible = False
                Me.Controls("Text6" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text6" & K).Text = ""
            End If
            If K <= 30 Then
                Me.Controls("Text7" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text7" & K).Visible = False
                Me.Controls("Text7" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text7" & K).Text = ""
            End If
            If K <= 110 Then
                Me.Controls("Text8" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("Text8" & K).Visible = False
                Me.Controls("Text8" & K).TabIndex = 0
                If ProSinMdl01.FormBgn = "Y" Then Me.Controls("Text8" & K).Text = ""
            End If
            If K <= 5 Then
                ' Option buttons are looked up through their frame's Controls collection because
                ' they are children of the frame, not of the form. The OptWord buttons get a font
                ' and are hidden, but their tab index and text are left as they are.
                FramWord.Controls("OptWord" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramWord.Controls("OptWord" & K).Visible = False
            End If
            ' For K from 0 to 4, this block styles four families at once: OptDocKind, OptDci and
            ' OptIndex. The later K <= 20 block also reaches OptDocKind for every index up to 20.
            ' None of the option buttons in frames have their text cleared.
            If K <= 4 Then
                FramDocKind.Controls("OptDocKind" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & K).Visible = False
                FramDocKind.Controls("OptDocKind" & K).TabIndex = 0
                FramDci.Controls("OptDci" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDci.Controls("OptDci" & K).Visible = False
                FramDci.Controls("OptDci" & K).TabIndex = 0
                FramIndex.Controls("OptIndex" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramIndex.Controls("OptIndex" & K).Visible = False
                FramIndex.Controls("OptIndex" & K).TabIndex = 0
            End If
            If K <= 3 Then
                ' The OptDes buttons are numbered 0 to 3.
                FramDes.Controls("OptDes" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDes.Controls("OptDes" & K).Visible = False
                FramDes.Controls("OptDes" & K).TabIndex = 0
            End If
            ' With K up to 2 this block covers OptPage, OptPrtKind and OptPSRec indexes 0 to 2.
            ' The nested test limits OptRmk to indexes 0 and 1.
            If K <= 2 Then
                FramPage.Controls("OptPage" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPage.Controls("OptPage" & K).Visible = False
                FramPage.Controls("OptPage" & K).TabIndex = 0
                If K <= 1 Then
                    FrameRmk.Controls("OptRmk" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                    FrameRmk.Controls("OptRmk" & K).Visible = False
                    FrameRmk.Controls("OptRmk" & K).TabIndex = 0
                End If
                FramPrtKind.Controls("OptPrtKind" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPrtKind.Controls("OptPrtKind" & K).Visible = False
                FramPrtKind.Controls("OptPrtKind" & K).TabIndex = 0
                FramPiCsRec.Controls("OptPSRec" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & K).Visible = False
                FramPiCsRec.Controls("OptPSRec" & K).TabIndex = 0
            End If
            ' The lower bound skips index 0, so these four families are reached only as index 1
            ' and index 2. For example, OptBnd1 and OptBnd2 are styled while OptBnd0 is never
            ' looked up.
            If K > 0 And K <= 2 Then
                FramBnd.Controls("OptBnd" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramBnd.Controls("OptBnd" & K).Visible = False
                FramBnd.Controls("OptBnd" & K).TabIndex = 0
                FramOmk.Controls("OptOmk" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramOmk.Controls("OptOmk" & K).Visible = False
                FramOmk.Controls("OptOmk" & K).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & K).Visible = False
                FrameAcnt.Controls("OptAcnt" & K).TabIndex = 0
                FrameStk.Controls("OptStk" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FrameStk.Controls("OptStk" & K).Visible = False
                FrameStk.Controls("OptStk" & K).TabIndex = 0
            End If
            ' The paper, sign and version options each have indexes 0 and 1. CmdMea0 and CmdMea1
            ' are looked up on the form itself rather than in a frame.
            If K <= 1 Then
                FramPaper.Controls("OptPaper" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramPaper.Controls("OptPaper" & K).Visible = False
                FramPaper.Controls("OptPaper" & K).TabIndex = 0
                FramSign.Controls("OptSign" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramSign.Controls("OptSign" & K).Visible = False
                FramSign.Controls("OptSign" & K).TabIndex = 0
                FramVer.Controls("OptVer" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramVer.Controls("OptVer" & K).Visible = False
                FramVer.Controls("OptVer" & K).TabIndex = 0
                Me.Controls("CmdMea" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                Me.Controls("CmdMea" & K).Visible = False
                Me.Controls("CmdMea" & K).TabIndex = 0
            End If
            If K <= 10 Then
                ' OptDpt runs from 0 to 10 inside FramDept. The inner test stops OptItem in
                ' FrameItemType at index 8.
                FramDept.Controls("OptDpt" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDept.Controls("OptDpt" & K).Visible = False
                FramDept.Controls("OptDpt" & K).TabIndex = 0
                If K <= 8 Then
                    FrameItemType.Controls("OptItem" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                    FrameItemType.Controls("OptItem" & K).Visible = False
                    FrameItemType.Controls("OptItem" & K).TabIndex = 0
                End If
            End If
            If K <= 20 Then
                ' OptNbr0 to OptNbr20 live in FramNbr. OptDocKind is again looked up in
                ' FramDocKind for every index up to 20, so FramDocKind must hold all 21 of those
                ' buttons.
                FramNbr.Controls("OptNbr" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramNbr.Controls("OptNbr" & K).Visible = False
                FramNbr.Controls("OptNbr" & K).TabIndex = 0
                FramDocKind.Controls("OptDocKind" & K).Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
                FramDocKind.Controls("OptDocKind" & K).Visible = False
                FramDocKind.Controls("OptDocKind" & K).TabIndex = 0
            End If
        Next K
        ' From here on, the controls are referenced by field rather than by name, so a missing
        ' control fails at compile time instead of at run time. None of these controls have their
        ' text cleared, whatever the value of FormBgn.
        CmdPrt.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        CmdPrtA.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtA.Visible = False
        CmdPrtA.TabIndex = 0
        CmdDocKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDocKind.Visible = False
        CmdDocKind.TabIndex = 0

        CmdSave.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSave.Visible = False
        CmdSave.TabIndex = 0


        CmdDo.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdDo.Visible = False
        CmdDo.TabIndex = 0

        CmdEnd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEnd.Visible = False
        CmdEnd.TabIndex = 0

        CmdEsc.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdEsc.Visible = False
        CmdEsc.TabIndex = 0
        CmdHiLowRtn.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdHiLowRtn.Visible = False
        CmdHiLowRtn.TabIndex = 0
        CmdJalrinex.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdJalrinex.Visible = False
        CmdJalrinex.TabIndex = 0
        CmdPiOdr.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPiOdr.Visible = False
        CmdPiOdr.TabIndex = 0
        CmdToWord.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdToWord.Visible = False
        CmdToWord.TabIndex = 0
        ChkToDbs.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDbs.Visible = False
        ChkToDbs.TabIndex = 0
        ChkToDes.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        ChkToDes.Visible = False
        ChkToDes.TabIndex = 0
        CmdPict.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPict.Visible = False
        CmdPict.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdPrtSend.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtSend.Visible = False
        CmdPrtSend.TabIndex = 0
        CmdPrtMore.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdPrtMore.Visible = False
        CmdPrtMore.TabIndex = 0
        ' This standalone CmdReturn button is a different control from the numbered CmdReturn0 to
        ' CmdReturn5 hidden in the loop.
        CmdReturn.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
        ' Both same-number buttons end up hidden with the scaled font and tab index 0, just like
        ' the other standalone buttons.
        CmdSameNo0.Visible = False
        CmdSameNo0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo0.Visible = False
        CmdSameNo0.TabIndex = 0
        CmdSameNo1.Visible = False
        CmdSameNo1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdSameNo1.Visible = False
        CmdSameNo1.TabIndex = 0
        CmdAray0.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray0.Visible = False
        CmdAray0.TabIndex = 0
        CmdAray1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray1.Visible = False
        CmdAray1.TabIndex = 0
        CmdAray2.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdAray2.Visible = False
        CmdAray2.TabIndex = 0
        ' Hiding a frame also hides every option button inside it on screen, even though the loop
        ' has already hidden each button itself.
        FramBnd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramDocKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDocKind.Visible = False
        FramDocKind.TabIndex = 0
        FramSign.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FrameStk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStk.Visible = False
        FrameStk.TabIndex = 0
        FramVer.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramVer.Visible = False
        FramVer.TabIndex = 0
        FramWord.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        FramPrtKind.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPrtKind.Visible = False
        FramPrtKind.TabIndex = 0
        FramPiCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramPiCsRec.Visible = False
        FramPiCsRec.TabIndex = 0
        FramDept.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        ' The FrameStdPk and FrameDelivery frames and their named option buttons are not part of
        ' any numbered family, so each is styled and hidden by hand.
        FrameStdPk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0
        OptStdPk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0

        FrameDelivery.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0

        ' FrameItemType and FrameRmk are hidden here as containers. Their numbered options were
        ' already handled in the loop.
        FrameItemType.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        FrameRmk.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        FrameRmk.Visible = False
        FrameRmk.TabIndex = 0

        ' CmdItmCsRec gets the same font, visibility and tab index again here, so it ends in the
        ' same state as after its earlier block.
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        ' The grids are treated unevenly: DGd1 gets all three settings, DGd9 is not given a font,
        ' and DGd3 keeps its tab index.
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        ' PanelBar is only hidden, while LabelBar also gets the scaled font. Both stay hidden
        ' until another routine shows them.
        PanelBar.Visible = False
        LabelBar.Font = New System.Drawing.Font("細明體", ProSinMdl01.FontRate * 9)
        LabelBar.Visible = False
    End Sub
End Class
