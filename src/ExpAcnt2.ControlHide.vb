' Builds and resets this form's control arrays and single controls so that each is hidden with a
' uniform font. ControlHide first checks the shared flag FormBgn. When it is "Y", it creates each
' control, adds it to the form's Controls collection and attaches its event handler. On every call
' it then reapplies a font scaled by FontRate, hides the control and, for most controls, sets
' TabIndex to 0. ControlHide must run once with FormBgn = "Y" before any pass with another value,
' because a later pass only touches objects that already exist. ControlHide2 applies the same
' reset to the TxtR0–TxtR15 arrays, but it never creates them.
Partial Class ExpAcnt2
    Inherits System.Windows.Forms.Form
#Region "Windows Form 設計工具產生的程式碼 "

    ''' <summary>
    ''' Walks one shared index from 0 to 150, and each array has its own upper bound inside the
    ''' loop. A pass with FormBgn = "Y" creates and wires controls. Any other pass only restyles and
    ''' hides the controls that an earlier "Y" pass stored. Afterwards every control handled here is
    ''' invisible, and nothing in this method makes one visible again.
    ''' </summary>
    Sub ControlHide()
        Dim I As Integer
        ' The upper limit of 150 matches the largest arrays, Text1 and Text4. Smaller arrays skip
        ' the indices above their own bound, so this single loop replaces one loop per array.
        For I = 0 To 150
            ' The empty Then branch means the Else runs only while I <= 12. Cmd0 therefore covers
            ' indices 0 through 12, which is 13 buttons. For I = 13 and above this block does
            ' nothing.
            If I > 12 Then
            Else
                ' Creation happens only in this branch. With FormBgn set to anything else, Cmd0(I)
                ' must already hold the button from an earlier "Y" pass, or the Font assignment
                ' below fails on Nothing.
                If FormBgn = "Y" Then
                    Cmd0(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    ' All 13 buttons share one Click handler, so Cmd0_Click has to work out which
                    ' element raised the event. The handler is attached only when the button is
                    ' created, so later non-"Y" passes do not add duplicate subscriptions.
                    AddHandler Cmd0(I).Click, AddressOf Me.Cmd0_Click
                End If
                ' A new Font object is built on every pass at 9 points times FontRate. For
                ' example, FontRate = 1.25 gives 11.25 points and FontRate = 1 gives 9.
                Cmd0(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                ' Hiding happens on every pass, not only at creation. Code that shows a button
                ' must therefore run after this method, or the button disappears again.
                Cmd0(I).Visible = False
                Cmd0(I).TabIndex = 0
            End If

            ' The guard I > 15 limits Cmd1 to indices 0–15, which is 16 buttons. All of them route
            ' their clicks to Cmd1_Click.
            If I > 15 Then
            Else
                If FormBgn = "Y" Then
                    Cmd1(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Me.Cmd1_Click
                End If
                Cmd1(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If

            ' LblNbr covers only indices 0–3, so any index above 3 used elsewhere has no label
            ' created here.
            If I > 3 Then
            Else
                If FormBgn = "Y" Then
                    LblNbr(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If
                LblNbr(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                LblNbr(I).Visible = False
                LblNbr(I).TabIndex = 0
            End If
            ' TxtNbr covers indices 0–5, and all six share TxtNbr_KeyDown. The handler is attached
            ' only when each box is created.
            If I > 5 Then
            Else
                If FormBgn = "Y" Then
                    TxtNbr(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""
                    AddHandler TxtNbr(I).KeyDown, AddressOf Me.TxtNbr_KeyDown
                End If
                TxtNbr(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If
            If I > 15 Then
            Else
                If FormBgn = "Y" Then
                    LblExp(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If
                ' The blue ForeColor is reapplied on every pass, so a color set on an LblExp label
                ' elsewhere reverts to blue whenever this method runs.
                LblExp(I).ForeColor = Color.Blue
                LblExp(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                LblExp(I).Visible = False
                LblExp(I).TabIndex = 0
            End If
            ' CmdReturn is never created in this method, even on a "Y" pass, so elements 0–5 must
            ' already exist when it runs. Only the font and visibility are reset here; TabIndex
            ' and any handlers are left as they are.
            If I > 5 Then
            Else
                CmdReturn(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                CmdReturn(I).Visible = False
            End If
            ' Label1 is the largest label array, with indices 0–130 (131 labels), none of them
            ' wired to events.
            If I > 130 Then
            Else
                If FormBgn = "Y" Then
                    Label1(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If
                Label1(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Label1(I).TabIndex = 0
                Label1(I).Visible = False
            End If
            If I > 30 Then
            Else
                If FormBgn = "Y" Then
                    Label2(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label2(I))
                    Label2(I).Text = ""
                End If
                Label2(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Label2(I).TabIndex = 0
                Label2(I).Visible = False
            End If
            If I > 40 Then
            Else
                If FormBgn = "Y" Then
                    Label3(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label3(I))
                    Label3(I).Text = ""
                End If
                Label3(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Label3(I).TabIndex = 0
                Label3(I).Visible = False
            End If
            If I > 10 Then
            Else
                If FormBgn = "Y" Then
                    Label5(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label5(I))
                    Label5(I).Text = ""
                End If
                Label5(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Label5(I).TabIndex = 0
                Label5(I).Visible = False
            End If
            If I > 150 Then
            Else
                If FormBgn = "Y" Then
                    Text1(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    ' Every Text1 box shares Text1_KeyDown. A wide array hooked to one handler
                    ' means that handler has to work out the index of the box that raised the
                    ' event.
                    AddHandler Text1(I).KeyDown, AddressOf Me.Text1_KeyDown
                End If
                Text1(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text1(I).TabIndex = 0
                Text1(I).Visible = False

                ' Text4 shares Text1's index range and guard, so the two arrays always have the
                ' same length. Unlike Text1, Text4 keeps whatever TabIndex it already had.
                If FormBgn = "Y" Then
                    Text4(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                    AddHandler Text4(I).KeyDown, AddressOf Me.Text4_KeyDown
                End If
                Text4(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text4(I).Visible = False
            End If
            If I > 15 Then
            Else
                If FormBgn = "Y" Then
                    Text2(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text2(I))
                    Text2(I).Text = ""
                End If
                Text2(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text2(I).Visible = False
                Text2(I).TabIndex = 0
            End If
            If I > 40 Then
            Else
                If FormBgn = "Y" Then
                    Text3(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text3(I))
                    Text3(I).Text = ""
                End If
                Text3(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text3(I).Visible = False
                Text3(I).TabIndex = 0
            End If
            ' Text5 and Text6 both cover indices 0–20 under one guard. Only Text5 receives a
            ' KeyDown handler, while Text6 gets none in this method.
            If I > 20 Then
            Else
                If FormBgn = "Y" Then
                    Text5(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text5(I))
                    Text5(I).Text = ""
                    AddHandler Text5(I).KeyDown, AddressOf Me.Text5_KeyDown
                End If
                Text5(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text5(I).Visible = False
                Text5(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text6(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text6(I))
                    Text6(I).Text = ""
                End If
                Text6(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text6(I).Visible = False
                Text6(I).TabIndex = 0
            End If
            ' Text7 and Text8 share indices 0–30 and have no handlers attached here. They are only
            ' created, restyled and hidden.
            If I > 30 Then
            Else
                If FormBgn = "Y" Then
                    Text7(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text7(I))
                    Text7(I).Text = ""
                End If
                Text7(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text7(I).Visible = False
                Text7(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text8(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text8(I))
                    Text8(I).Text = ""
                End If
                Text8(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Text8(I).Visible = False
                Text8(I).TabIndex = 0
            End If
            ' OptKind and OptIndex both cover indices 0–4. They are added to the form's own
            ' Controls collection, and radio buttons that share a parent act as one mutually
            ' exclusive set while they stay there.
            If I > 4 Then
            Else
                If FormBgn = "Y" Then
                    OptKind(I) = New System.Windows.Forms.RadioButton
                    Me.Controls.Add(OptKind(I))
                End If
                OptKind(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                OptKind(I).TabIndex = 0
                OptKind(I).Visible = False

                If FormBgn = "Y" Then
                    OptIndex(I) = New System.Windows.Forms.RadioButton
                    Me.Controls.Add(OptIndex(I))
                End If
                OptIndex(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                OptIndex(I).TabIndex = 0
                OptIndex(I).Visible = False
            End If
            ' OptBnd covers only indices 0 and 1. Unlike most controls here, it does not have its
            ' TabIndex reset.
            If I > 1 Then
            Else
                If FormBgn = "Y" Then
                    OptBnd(I) = New System.Windows.Forms.RadioButton
                    Me.Controls.Add(OptBnd(I))
                End If
                OptBnd(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                OptBnd(I).Visible = False
            End If
            ' OptNbr covers indices 0–10, which is 11 radio buttons, and none of them gets a
            ' handler in this method.
            If I > 10 Then
            Else
                If FormBgn = "Y" Then
                    OptNbr(I) = New System.Windows.Forms.RadioButton
                    Me.Controls.Add(OptNbr(I))
                End If
                OptNbr(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                OptNbr(I).TabIndex = 0
                OptNbr(I).Visible = False

            End If


            ' OptItem elements 0–8 are never created in this method, so they must already exist
            ' before the first call. Otherwise the Font assignment fails on Nothing.
            If I > 8 Then
            Else
                OptItem(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                OptItem(I).TabIndex = 0
                OptItem(I).Visible = False
            End If
        Next I
        ' The single controls after the loop follow the same pattern as the arrays: create and
        ' wire only when FormBgn is "Y", then restyle, reset TabIndex and hide on every pass.
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            AddHandler CmdPrt.Click, AddressOf Me.CmdPrt_Click
        End If
        ' CmdPrt, CmdPrtA, CmdSave and CmdEnd each get their own Click handler at creation, unlike
        ' the arrays, where one handler serves many buttons.
        CmdPrt.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrt.TabIndex = 0
        CmdPrt.Visible = False

        If FormBgn = "Y" Then
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            AddHandler CmdPrtA.Click, AddressOf Me.CmdPrtA_Click
        End If
        CmdPrtA.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdPrtA.TabIndex = 0
        CmdPrtA.Visible = False

        If FormBgn = "Y" Then
            CmdSave = New System.Windows.Forms.Button
            Me.Controls.Add(CmdSave)
            AddHandler CmdSave.Click, AddressOf Me.CmdSave_Click
        End If
        CmdSave.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdSave.TabIndex = 0
        CmdSave.Visible = False

        If FormBgn = "Y" Then
            CmdEnd = New System.Windows.Forms.Button
            Me.Controls.Add(CmdEnd)
            AddHandler CmdEnd.Click, AddressOf Me.CmdEnd_Click
        End If
        CmdEnd.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdEnd.TabIndex = 0
        CmdEnd.Visible = False
        ' Each group box is created empty and added directly to the form. Nothing in this method
        ' places controls inside any of them.
        If FormBgn = "Y" Then
            FramKind = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FramKind)
        End If
        FramKind.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramKind.TabIndex = 0
        FramKind.Visible = False
        If FormBgn = "Y" Then
            FramNbr = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FramNbr)
        End If
        FramNbr.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramNbr.TabIndex = 0
        FramNbr.Visible = False
        If FormBgn = "Y" Then
            FramIndex = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FramIndex)
        End If
        FramIndex.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramIndex.TabIndex = 0
        FramIndex.Visible = False

        If FormBgn = "Y" Then
            FrameDelivery = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FrameDelivery)
        End If
        FrameDelivery.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        ' From FrameDelivery onward, visibility is set before TabIndex. Both are plain property
        ' writes on an already hidden control, so the swapped order changes nothing.
        FrameDelivery.Visible = False
        FrameDelivery.TabIndex = 0

        If FormBgn = "Y" Then
            FrameItemType = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FrameItemType)
        End If
        FrameItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameItemType.Visible = False
        FrameItemType.TabIndex = 0

        If FormBgn = "Y" Then
            FrameStdPk = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FrameStdPk)
        End If
        FrameStdPk.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FrameStdPk.Visible = False
        FrameStdPk.TabIndex = 0

        If FormBgn = "Y" Then
            FramDept = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FramDept)
        End If
        FramDept.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDept.Visible = False
        FramDept.TabIndex = 0

        If FormBgn = "Y" Then
            FramDes = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FramDes)
        End If
        FramDes.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0

        If FormBgn = "Y" Then
            Frame2 = New System.Windows.Forms.GroupBox
            Me.Controls.Add(Frame2)
        End If
        Frame2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Frame2.Visible = False
        Frame2.TabIndex = 0

        ' CmdItemType is created without a Click handler here, unlike the other single buttons.
        ' Clicks on it do nothing unless a handler is attached elsewhere.
        If FormBgn = "Y" Then
            CmdItemType = New System.Windows.Forms.Button
            Me.Controls.Add(CmdItemType)
        End If

        CmdItemType.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        CmdItemType.Visible = False
        CmdItemType.TabIndex = 0

        ' List1 and List2 are never created in this method, so they must exist before any call.
        ' Only their font, visibility and TabIndex are reset.
        List1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        List1.Visible = False
        List1.TabIndex = 0

        List2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        List2.Visible = False
        List2.TabIndex = 0

        ' LabelItem is the last control handled and starts with empty text on creation. Later
        ' passes leave its text alone and only hide and restyle it.
        If FormBgn = "Y" Then
            LabelItem = New System.Windows.Forms.Label
            Me.Controls.Add(LabelItem)
            LabelItem.Text = ""
        End If
        LabelItem.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        LabelItem.Visible = False
        LabelItem.TabIndex = 0

    End Sub

    ''' <summary>
    ''' Resets 16 indices (0–15) in each of the arrays TxtR0 through TxtR15, which is 256 text
    ''' boxes. It never creates any of them, so every element must already exist.
    ''' </summary>
    Sub ControlHide2()
        Dim I As Integer
        For I = 0 To 15
            TxtR0(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR0(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            ' Each TxtR box is hidden and given TabIndex 0. The text and handlers these boxes
            ' already have are left untouched.
            TxtR0(I).Visible = False
            TxtR0(I).TabIndex = 0

            TxtR1(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR1(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR1(I).Visible = False
            TxtR1(I).TabIndex = 0

            TxtR2(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR2(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR2(I).Visible = False
            TxtR2(I).TabIndex = 0

            TxtR3(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR3(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR3(I).Visible = False
            TxtR3(I).TabIndex = 0

            TxtR4(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR4(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR4(I).Visible = False
            TxtR4(I).TabIndex = 0

            TxtR5(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR5(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR5(I).Visible = False
            TxtR5(I).TabIndex = 0

            TxtR6(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR6(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR6(I).Visible = False
            TxtR6(I).TabIndex = 0

            TxtR7(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR7(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR7(I).Visible = False
            TxtR7(I).TabIndex = 0

            TxtR8(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR8(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR8(I).Visible = False
            TxtR8(I).TabIndex = 0

            TxtR9(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR9(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR9(I).Visible = False
            TxtR9(I).TabIndex = 0

            TxtR10(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR10(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR10(I).Visible = False
            TxtR10(I).TabIndex = 0

            TxtR11(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR11(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR11(I).Visible = False
            TxtR11(I).TabIndex = 0

            TxtR12(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR12(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR12(I).Visible = False
            TxtR12(I).TabIndex = 0

            TxtR13(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR13(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR13(I).Visible = False
            TxtR13(I).TabIndex = 0

            TxtR14(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR14(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR14(I).Visible = False
            TxtR14(I).TabIndex = 0

            ' TxtR15 is the last of the sixteen arrays, so the number of arrays and the loop range
            ' are both 16.
            TxtR15(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR15(I).Font = New System.Drawing.Font("細明體", 9 * FontRate)
            TxtR15(I).Visible = False
            TxtR15(I).TabIndex = 0

        Next I
    End Sub

#End Region
End Class
