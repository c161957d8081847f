' Hides a large fixed set of the form's controls and gives each the same font, scaled by FontRate.
' One pass over indices 0 to 110 reaches the numbered controls by building each name from a prefix
' plus the index. The 950 names for direct children are looked up on the form itself, option
' groups are looked up inside their frames, and the 31 Cmd3 buttons are held in an array. After
' the loop, controls held as single fields are reset one by one, with the frames handled last.
' FormBgn, FontRate and the Cmd3 array are shared with the rest of the form, and a call with
' FormBgn = "Y" must come before any other because only that call creates the Cmd3 buttons.
Partial Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides and resets every data-entry control on the form. Only when FormBgn is "Y" does it also
    ''' blank captions and entries and build the Cmd3 buttons, so later calls keep the values
    ''' already typed. The font size is 9 * FontRate points, so a FontRate of 1.25 gives 11.25 pt. A
    ''' FontRate of zero or below makes the Font constructor throw ArgumentException. If the named
    ''' family is not installed, GDI+ substitutes a default font rather than throwing.
    ''' </summary>
    Public Sub ControlHide()
        ' Every group below tests its bound against this one counter, so each pass resets at most
        ' one control per group and skips any group whose bound it has passed. At Ctrl 45, for
        ' example, only seven groups are reset: Label1, Text1, Text4, Label4, Label2, Text2 and
        ' Text8.
        Dim Ctrl As Integer
        ' 110 is the largest group bound below, and every group bound is inclusive, so a bound of
        ' 20 covers 21 controls (0 to 20). Raising a group's bound above 110 has no effect unless
        ' this loop bound is raised too.
        For Ctrl = 0 To 110
            If Ctrl <= 20 Then
                ' Names are built by appending the index with no padding, so "Cmd0" & 5 is "Cmd05"
                ' and "Cmd0" & 15 is "Cmd015". Every name in a group's range must exist as a
                ' direct child of the form. Controls.Item returns Nothing for an unknown key, and
                ' the property set that follows then throws NullReferenceException.
                Me.Controls.Item("Cmd0" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                ' Enabled, position and size are never touched for any control in this method. A
                ' control shown again later therefore comes back with the enabled state and layout
                ' it had before it was hidden.
                Me.Controls.Item("Cmd0" & Ctrl).Visible = False
                ' Every control gets TabIndex 0. When TabIndex values are equal, Windows Forms
                ' orders Tab by z-order, so code that shows these controls again has to assign
                ' real indices to get a defined order.
                Me.Controls.Item("Cmd0" & Ctrl).TabIndex = 0
                ' Text is cleared only on the first run (FormBgn = "Y"). On other calls captions
                ' and entries keep their current values.
                If FormBgn = "Y" Then Me.Controls.Item("Cmd0" & Ctrl).Text = ""
            End If
            ' Cmd1 has the same range as Cmd0, so "Cmd10" through "Cmd120" must exist. "Cmd10"
            ' here is Cmd1 at index 0. Cmd0 at index 10 is spelled "Cmd010", so the two groups
            ' never ask for the same name.
            If Ctrl <= 20 Then
                Me.Controls.Item("Cmd1" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd1" & Ctrl).Visible = False
                Me.Controls.Item("Cmd1" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Cmd1" & Ctrl).Text = ""
            End If
            ' Cmd2 and Cmd4 stop at 10, so each covers 11 names: "Cmd20" to "Cmd210" and "Cmd40"
            ' to "Cmd410".
            If Ctrl <= 10 Then
                Me.Controls.Item("Cmd2" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd2" & Ctrl).Visible = False
                Me.Controls.Item("Cmd2" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Cmd2" & Ctrl).Text = ""
            End If
            ' No name group uses the prefix Cmd3. Those buttons are created at run time, kept in
            ' the Cmd3 array and reset at the end of this loop.
            If Ctrl <= 10 Then
                Me.Controls.Item("Cmd4" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Cmd4" & Ctrl).Visible = False
                Me.Controls.Item("Cmd4" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Cmd4" & Ctrl).Text = ""
            End If
            ' LblNbr and TxtNbr share one check, so the label and the box at each index are always
            ' hidden together. Both sets need every index from 0 to 5, twelve names in all.
            If Ctrl <= 5 Then
                Me.Controls.Item("LblNbr" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("LblNbr" & Ctrl).Visible = False
                Me.Controls.Item("LblNbr" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("LblNbr" & Ctrl).Text = ""
                Me.Controls.Item("TxtNbr" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("TxtNbr" & Ctrl).Visible = False
                Me.Controls.Item("TxtNbr" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("TxtNbr" & Ctrl).Text = ""
            End If
            ' LblExp is the only group in the loop that also gets a color reset. Every other group
            ' keeps whatever ForeColor it already had.
            If Ctrl <= 20 Then
                Me.Controls.Item("LblExp" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("LblExp" & Ctrl).Visible = False
                Me.Controls.Item("LblExp" & Ctrl).TabIndex = 0
                ' ForeColor is set back to blue on every call, so a color set elsewhere does not
                ' survive a reset.
                Me.Controls.Item("LblExp" & Ctrl).ForeColor = Color.Blue
                If FormBgn = "Y" Then Me.Controls.Item("LblExp" & Ctrl).Text = ""
            End If
            ' CmdOdQtSt covers four names, 0 to 3, and CmdChoose below covers three, 0 to 2.
            If Ctrl <= 3 Then
                Me.Controls.Item("CmdOdQtSt" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("CmdOdQtSt" & Ctrl).Visible = False
                Me.Controls.Item("CmdOdQtSt" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("CmdOdQtSt" & Ctrl).Text = ""
            End If
            If Ctrl <= 2 Then
                Me.Controls.Item("CmdChoose" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("CmdChoose" & Ctrl).Visible = False
                Me.Controls.Item("CmdChoose" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("CmdChoose" & Ctrl).Text = ""
            End If
            ' The names "CmdReturn0" to "CmdReturn5" belong to separate controls. The CmdReturn
            ' field reset after the loop has no index suffix and is handled there.
            If Ctrl <= 5 Then
                Me.Controls.Item("CmdReturn" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("CmdReturn" & Ctrl).Visible = False
                Me.Controls.Item("CmdReturn" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("CmdReturn" & Ctrl).Text = ""
            End If
            ' This condition holds on every pass, so the group covers all 111 indices, from
            ' "Label10" (Ctrl 0) up to "Label1110" (Ctrl 110).
            If Ctrl <= 110 Then
                ' Label1, Text1, Text4, Label4 and Text8 are the only groups bounded at 110. As a
                ' result, the last 60 passes (Ctrl 51 to 110) reset just these five groups.
                Me.Controls.Item("Label1" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Label1" & Ctrl).Visible = False
                Me.Controls.Item("Label1" & Ctrl).TabIndex = 0
                ' Label1 and Text1 also lose TabStop, so Tab skips them even after they are shown
                ' again, unless TabStop is set back.
                Me.Controls.Item("Label1" & Ctrl).TabStop = False
                If FormBgn = "Y" Then Me.Controls.Item("Label1" & Ctrl).Text = ""
            End If
            ' Label3 shares the bound 40 with Text3 and Text7. On passes 41 to 50, Label2 and
            ' Text2 are therefore the only groups reset besides the five that run to 110.
            If Ctrl <= 40 Then
                Me.Controls.Item("Label3" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Label3" & Ctrl).Visible = False
                Me.Controls.Item("Label3" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label3" & Ctrl).Text = ""
            End If
            ' Text1 and Text4 share one bound, so both sets of 111 names must exist. Only Text1
            ' has its TabStop turned off.
            If Ctrl <= 110 Then
                Me.Controls.Item("Text1" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text1" & Ctrl).Visible = False
                Me.Controls.Item("Text1" & Ctrl).TabIndex = 0
                Me.Controls.Item("Text1" & Ctrl).TabStop = False
                Me.Controls.Item("Text4" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text4" & Ctrl).Visible = False
                Me.Controls.Item("Text4" & Ctrl).TabIndex = 0
                ' Both clears sit in one block, so on the first run the Text1 and Text4 entries at
                ' the same index are blanked in the same pass.
                If FormBgn = "Y" Then
                    Me.Controls.Item("Text1" & Ctrl).Text = ""
                    Me.Controls.Item("Text4" & Ctrl).Text = ""
                End If
            End If
            ' Label4 gets no TabStop change. Unlike Label1, it keeps whatever TabStop value it
            ' already had.
            If Ctrl <= 110 Then
                Me.Controls.Item("Label4" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Label4" & Ctrl).Visible = False
                Me.Controls.Item("Label4" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label4" & Ctrl).Text = ""
            End If
            If Ctrl <= 10 Then
                Me.Controls.Item("Label5" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Label5" & Ctrl).Visible = False
                Me.Controls.Item("Label5" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label5" & Ctrl).Text = ""
            End If
            ' Label2 and Text2 share one check, so the label and the entry box at each index from
            ' 0 to 50 are reset in the same pass. That covers 102 names.
            If Ctrl <= 50 Then
                Me.Controls.Item("Label2" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Label2" & Ctrl).Visible = False
                Me.Controls.Item("Label2" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Label2" & Ctrl).Text = ""
                Me.Controls.Item("Text2" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text2" & Ctrl).Visible = False
                Me.Controls.Item("Text2" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text2" & Ctrl).Text = ""
            End If
            If Ctrl <= 40 Then
                Me.Controls.Item("Text3" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text3" & Ctrl).Visible = False
                Me.Controls.Item("Text3" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text3" & Ctrl).Text = ""
            End If
            If Ctrl <= 20 Then
                Me.Controls.Item("Text5" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text5" & Ctrl).Visible = False
                Me.Controls.Item("Text5" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text5" & Ctrl).Text = ""
            End If
            ' Text6 is the only group bounded at 25, so it covers 26 names, from "Text60" to
            ' "Text625".
            If Ctrl <= 25 Then
                Me.Controls.Item("Text6" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text6" & Ctrl).Visible = False
                Me.Controls.Item("Text6" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text6" & Ctrl).Text = ""
            End If
            If Ctrl <= 40 Then
                Me.Controls.Item("Text7" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text7" & Ctrl).Visible = False
                Me.Controls.Item("Text7" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text7" & Ctrl).Text = ""
            End If
            ' Text8 runs to 110 like Text1, but its TabStop is left unchanged.
            If Ctrl <= 110 Then
                Me.Controls.Item("Text8" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("Text8" & Ctrl).Visible = False
                Me.Controls.Item("Text8" & Ctrl).TabIndex = 0
                If FormBgn = "Y" Then Me.Controls.Item("Text8" & Ctrl).Text = ""
            End If
            If Ctrl <= 5 Then
                ' Option buttons sit inside their frames, and Controls.Item searches only direct
                ' children. That is why they are looked up through each frame's own Controls
                ' rather than Me.Controls. OptWord keeps its TabIndex.
                FramWord.Controls.Item("OptWord" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                ' No option-button caption is cleared in this block or in any of the option blocks
                ' below, even when FormBgn is "Y". Their current text survives every reset.
                FramWord.Controls.Item("OptWord" & Ctrl).Visible = False
            End If
            If Ctrl <= 4 Then
                ' OptDocKind 0 to 4 are reset here and again, with the same values, in the block
                ' bounded at 20. The repeat changes nothing, so the order of the two blocks does
                ' not matter.
                FramDocKind.Controls.Item("OptDocKind" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls.Item("OptDocKind" & Ctrl).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & Ctrl).TabIndex = 0
                FramDci.Controls.Item("OptDci" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDci.Controls.Item("OptDci" & Ctrl).Visible = False
                FramDci.Controls.Item("OptDci" & Ctrl).TabIndex = 0
                FramIndex.Controls.Item("OptIndex" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramIndex.Controls.Item("OptIndex" & Ctrl).Visible = False
                FramIndex.Controls.Item("OptIndex" & Ctrl).TabIndex = 0
            End If
            If Ctrl <= 3 Then
                FramDes.Controls.Item("OptDes" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDes.Controls.Item("OptDes" & Ctrl).Visible = False
                FramDes.Controls.Item("OptDes" & Ctrl).TabIndex = 0
            End If
            If Ctrl <= 2 Then
                FramPage.Controls.Item("OptPage" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPage.Controls.Item("OptPage" & Ctrl).Visible = False
                FramPage.Controls.Item("OptPage" & Ctrl).TabIndex = 0
                FramPrtKind.Controls.Item("OptPrtKind" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPrtKind.Controls.Item("OptPrtKind" & Ctrl).Visible = False
                FramPrtKind.Controls.Item("OptPrtKind" & Ctrl).TabIndex = 0
                FramPiCsRec.Controls.Item("OptPSRec" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPiCsRec.Controls.Item("OptPSRec" & Ctrl).Visible = False
                FramPiCsRec.Controls.Item("OptPSRec" & Ctrl).TabIndex = 0
            End If
            ' These groups start at 1. No index-0 names are looked up for OptBnd, OptOmk, OptAcnt
            ' or OptStk.
            If Ctrl > 0 And Ctrl <= 2 Then
                ' Because of the guard above, this block runs only on passes 1 and 2. Each of
                ' these four frames therefore has exactly two buttons reset.
                FramBnd.Controls.Item("OptBnd" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramBnd.Controls.Item("OptBnd" & Ctrl).Visible = False
                FramBnd.Controls.Item("OptBnd" & Ctrl).TabIndex = 0
                FramOmk.Controls.Item("OptOmk" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramOmk.Controls.Item("OptOmk" & Ctrl).Visible = False
                FramOmk.Controls.Item("OptOmk" & Ctrl).TabIndex = 0
                FrameAcnt.Controls.Item("OptAcnt" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameAcnt.Controls.Item("OptAcnt" & Ctrl).Visible = False
                FrameAcnt.Controls.Item("OptAcnt" & Ctrl).TabIndex = 0
                FrameStk.Controls.Item("OptStk" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FrameStk.Controls.Item("OptStk" & Ctrl).Visible = False
                FrameStk.Controls.Item("OptStk" & Ctrl).TabIndex = 0
            End If
            ' This block covers indices 0 and 1 only. CmdMea0 and CmdMea1 are direct children of
            ' the form, so they are looked up through Me.Controls rather than through a frame.
            If Ctrl <= 1 Then
                FramPaper.Controls.Item("OptPaper" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramPaper.Controls.Item("OptPaper" & Ctrl).Visible = False
                FramPaper.Controls.Item("OptPaper" & Ctrl).TabIndex = 0
                FramSign.Controls.Item("OptSign" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramSign.Controls.Item("OptSign" & Ctrl).Visible = False
                FramSign.Controls.Item("OptSign" & Ctrl).TabIndex = 0
                FramVer.Controls.Item("OptVer" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramVer.Controls.Item("OptVer" & Ctrl).Visible = False
                FramVer.Controls.Item("OptVer" & Ctrl).TabIndex = 0
                Me.Controls.Item("CmdMea" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Me.Controls.Item("CmdMea" & Ctrl).Visible = False
                Me.Controls.Item("CmdMea" & Ctrl).TabIndex = 0
            End If
            If Ctrl <= 10 Then
                ' OptDpt covers 0 to 10. The nested check at 8 always sits inside this one, so
                ' OptItem0 to OptItem8 are reached on the first nine passes.
                FramDept.Controls.Item("OptDpt" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDept.Controls.Item("OptDpt" & Ctrl).Visible = False
                FramDept.Controls.Item("OptDpt" & Ctrl).TabIndex = 0
                If Ctrl <= 8 Then
                    FrameItemType.Controls.Item("OptItem" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                    FrameItemType.Controls.Item("OptItem" & Ctrl).Visible = False
                    FrameItemType.Controls.Item("OptItem" & Ctrl).TabIndex = 0
                End If
            End If
            ' OptDocKind 0 to 4 were already reset in the earlier block. This block reaches 20, so
            ' OptDocKind0 through OptDocKind20 must all exist inside FramDocKind.
            If Ctrl <= 20 Then
                ' OptNbr reaches 20, so 21 buttons must all exist inside FramNbr.
                FramNbr.Controls.Item("OptNbr" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramNbr.Controls.Item("OptNbr" & Ctrl).Visible = False
                FramNbr.Controls.Item("OptNbr" & Ctrl).TabIndex = 0
                FramDocKind.Controls.Item("OptDocKind" & Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                FramDocKind.Controls.Item("OptDocKind" & Ctrl).Visible = False
                FramDocKind.Controls.Item("OptDocKind" & Ctrl).TabIndex = 0
            End If
            If Ctrl <= 30 Then
                ' Each call with FormBgn = "Y" creates 31 new buttons, adds them to the form and
                ' attaches Cmd3_Click, so Cmd3 needs slots 0 to 30. On a call without "Y", those
                ' slots must already hold buttons, or the font assignment below throws
                ' NullReferenceException.
                If FormBgn = "Y" Then
                    ' ExcelSignOder later shows Cmd3(20) as its red button. A call with FormBgn =
                    ' "Y" must have filled that slot before that happens.
                    Cmd3(Ctrl) = New System.Windows.Forms.Button
                    ' These buttons are given no Name, so the string lookups above never find
                    ' them. Code reaches them only through the Cmd3 array.
                    Me.Controls.Add(Cmd3(Ctrl))
                    Cmd3(Ctrl).Text = ""
                    ' All 31 buttons share one handler, so Cmd3_Click has to tell them apart by
                    ' its sender.
                    AddHandler Cmd3(Ctrl).Click, AddressOf Cmd3_Click
                End If
                ' These three settings run on every call for all 31 buttons, whether a button was
                ' just created or came from an earlier call.
                Cmd3(Ctrl).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Cmd3(Ctrl).Visible = False
                Cmd3(Ctrl).TabIndex = 0
            End If
        Next Ctrl
        ' The controls from here on are referenced as fields, not looked up by name, so a renamed
        ' control fails at compile time instead of at run time.
        CmdPrt.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        CmdPrt.TabIndex = 0
        ' Like CmdPrt, each field from here to the end gets only Font, Visible and TabIndex, or a
        ' subset of these. None has its Text cleared, whatever the value of FormBgn.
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
        ' This is the unsuffixed CmdReturn field, separate from the CmdReturn0 to CmdReturn5 names
        ' reset inside the loop.
        CmdReturn.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdReturn.Visible = False
        CmdReturn.TabIndex = 0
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
        ' Frames are hidden only after their options were hidden one by one. Showing a frame later
        ' therefore shows none of its options until each one is made visible.
        FramBnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        ' No option group inside FramKind is reset in the loop. Its children keep their own
        ' Visible values, so they reappear as they were when the frame is shown again.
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
        ' OptStdPk and OptNoStd, like OptFcty and OptWhouse below, are reached as fields. They
        ' need no lookup through a container, and a renamed control fails at compile time.
        OptStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptStdPk.Visible = False
        OptStdPk.TabIndex = 0
        OptNoStd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptNoStd.Visible = False
        OptNoStd.TabIndex = 0
        FrameDelivery.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0
        OptFcty.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptFcty.Visible = False
        OptFcty.TabIndex = 0
        OptWhouse.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        OptWhouse.Visible = False
        OptWhouse.TabIndex = 0
        FrameItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0
        CmdItmCsRec.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItmCsRec.Visible = False
        CmdItmCsRec.TabIndex = 0
        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0
        DGd1.Visible = False
        DGd1.TabIndex = 0
        DGd1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' DGd9 keeps its current font and DGd3 keeps its TabIndex, because those properties are
        ' not assigned for them here.
        DGd9.Visible = False
        DGd9.TabIndex = 0
        DGd3.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' Only Font, TabIndex and Visible change. Combo1's items and selection stay as they were
        ' and show again when it is made visible.
        Combo1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Combo1.TabIndex = 0
        Combo1.Visible = False
        PicSign.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PicSign.Visible = False
        PicSign.TabIndex = 0
        ' ResetOrderAndSign fills PicSignA and PicOrderA with its resized preview. No picture box
        ' here has its Image cleared, so any image loaded earlier reappears when the box is made
        ' visible again.
        PicSignA.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PicSignA.Visible = False
        PicSignA.TabIndex = 0
        PicLogo.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PicLogo.Visible = False
        PicLogo.TabIndex = 0
        PicLogoA.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PicLogoA.Visible = False
        PicLogoA.TabIndex = 0
        PicOrder.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PicOrder.Visible = False
        PicOrder.TabIndex = 0
        PicOrderA.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        PicOrderA.Visible = False
        PicOrderA.TabIndex = 0
    End Sub
End Class
