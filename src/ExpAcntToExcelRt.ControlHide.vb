' Hides and restyles every control on the ExpAcntToExcelRt form so that a later step can show only
' the ones it needs. ControlHide first handles the fixed frames. It then runs one loop from 0 to
' 150 that serves many control arrays of different lengths, guarding each array with its own upper
' bound. Last come the single buttons, grids and lists. When the shared flag FormBgn is "Y", the
' method also builds the arrayed and single controls, adds them to the form and wires their event
' handlers; with any other value it only restyles and hides controls that must already exist.
' Every font is 細明體 at FontRate times 9 points, so FontRate alone scales the whole form.
Option Strict Off
Option Explicit On

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must run first with FormBgn = "Y" on a new form instance. With any other value it
    ''' dereferences array slots and fields that only the "Y" branch fills, and a slot still Nothing
    ''' would throw NullReferenceException. A second "Y" call builds a new set of controls and adds
    ''' them next to the earlier ones, which stay in Me.Controls with their handlers still attached.
    ''' </summary>
    Sub ControlHide()
    Dim I As Integer
        ' Frames are not created here, so they are restyled on every call. CSng is needed because
        ' the Font constructor takes a Single size; with FontRate = 1.25 the size is 11.25 points.
        ' Each frame gets TabIndex 0, and among siblings with equal TabIndex values WinForms
        ' orders tabbing by z-order.
        FramBnd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramSign.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FramWord.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        FramWord.Visible = False
        FramWord.TabIndex = 0
        ' One pass from 0 to 150 covers arrays of different lengths, and each If block uses its
        ' array's last index as the bound. For example, Cmd0 holds 13 buttons (0–12), so at I = 13
        ' its block is skipped while Text1 and Text4 continue to 150. Each array must be sized to
        ' at least its bound, or the assignment raises IndexOutOfRangeException.
        For I = 0 To 150
            If I <= 12 Then
                If FormBgn = "Y" Then
                    ' Adding the new button to the form's Controls makes it drawn and disposed
                    ' with the form. All Cmd0 buttons share Cmd0_Click, which must tell them apart
                    ' by sender.
                    Cmd0(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If
                Cmd0(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Cmd0(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Cmd0(I).Visible = False
                Cmd0(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If
                Cmd1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Cmd1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If
            If I <= 10 Then
            End If
            If I <= 7 Then
                If FormBgn = "Y" Then
                    ' LblNbr and TxtNbr share the range 0–7, giving eight label and box pairs with
                    ' the same index.
                    LblNbr(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If
                LblNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                LblNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                LblNbr(I).Visible = False
                If FormBgn = "Y" Then
                    TxtNbr(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    TxtNbr(I).Text = ""
                    ' KeyDown on every TxtNbr box goes to the one shared TxtNbr_KeyDown handler.
                    AddHandler TxtNbr(I).KeyDown, AddressOf Me.TxtNbr_KeyDown
                End If
                TxtNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If
                ' Only the LblExp labels are colored blue, and the color is set on every call, not
                ' only at creation.
                LblExp(I).ForeColor = System.Drawing.Color.Blue
                LblExp(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                LblExp(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                LblExp(I).Visible = False
            End If
            If I <= 5 Then
                If FormBgn = "Y" Then
                    ' CmdReturn holds six buttons (0–5), all routed to CmdReturn_Click.
                    CmdReturn(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""
                    AddHandler CmdReturn(I).Click, AddressOf Me.CmdReturn_Click
                End If
                CmdReturn(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                CmdReturn(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                CmdReturn(I).Visible = False
            End If
            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If
                Label1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Label1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Label1(I).Visible = False
            End If
            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    Text1(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    AddHandler Text1(I).KeyDown, AddressOf Me.Text1_KeyDown
                End If
                Text1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text1(I).Visible = False
                Text1(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text4(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                    Text4(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    AddHandler Text4(I).KeyDown, AddressOf Me.Text4_KeyDown
                End If
                Text4(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text4(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text4(I).Visible = False
                Text4(I).TabIndex = 0
            End If
            If I <= 40 Then
                If FormBgn = "Y" Then
                    Label5(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label5(I))
                    Label5(I).Text = ""
                End If
                Label5(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Label5(I).Visible = False
                If FormBgn = "Y" Then
                    Text5(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text5(I))
                    Text5(I).Text = ""
                    Text5(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    AddHandler Text5(I).KeyDown, AddressOf Me.Text5_KeyDown
                End If
                Text5(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text5(I).Visible = False
                If FormBgn = "Y" Then
                    Text6(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text6(I))
                    Text6(I).Text = ""
                    Text6(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End If
                Text6(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text6(I).Visible = False
                Text6(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text8(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text8(I))
                    Text8(I).Text = ""
                    Text8(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End If
                Text8(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text8(I).Visible = False
                Text8(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text7(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text7(I))
                    Text7(I).Text = ""
                    Text7(I).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End If
                Text7(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                Text7(I).Visible = False
                Text7(I).TabIndex = 0
            End If
            If I <= 5 Then
                ' Option buttons are not arrays. Each one is found in its frame's Controls by a
                ' name prefix plus the index; for example, I = 3 looks up "OptWord3". The string
                ' indexer returns Nothing when no child has that name, so a missing name fails at
                ' the property access. Here OptWord0 to OptWord5 must exist.
                FramWord.Controls("OptWord" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramWord.Controls("OptWord" & CStr(I)).Visible = False
            End If
            If I <= 4 Then
                FramDci.Controls("OptDci" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDci.Controls("OptDci" & CStr(I)).Visible = False
                FramDci.Controls("OptDci" & CStr(I)).TabIndex = 0
                FramIndex.Controls("OptIndex" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramIndex.Controls("OptIndex" & CStr(I)).Visible = False
                FramIndex.Controls("OptIndex" & CStr(I)).TabIndex = 0
            End If
            ' FramDes must hold OptDes0 through OptDes3; FramDci and FramIndex above need indexes
            ' 0 to 4.
            If I <= 3 Then
                FramDes.Controls("OptDes" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramDes.Controls("OptDes" & CStr(I)).Visible = False
                FramDes.Controls("OptDes" & CStr(I)).TabIndex = 0
            End If
            If I <= 2 Then
                FramPage.Controls("OptPage" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPage.Controls("OptPage" & CStr(I)).Visible = False
                FramPage.Controls("OptPage" & CStr(I)).TabIndex = 0
                ' FramPiCsRec is not restyled with the other frames at the top; only its children
                ' OptPSRec0 to OptPSRec2 are touched here.
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).Visible = False
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).TabIndex = 0
            End If
            ' These three groups start at 1, so only OptBnd1, OptBnd2, OptOmk1, OptOmk2, OptAcnt1
            ' and OptAcnt2 are looked up, and no name ending in 0 is required.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramBnd.Controls("OptBnd" & CStr(I)).Visible = False
                FramBnd.Controls("OptBnd" & CStr(I)).TabIndex = 0
                FramOmk.Controls("OptOmk" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramOmk.Controls("OptOmk" & CStr(I)).Visible = False
                FramOmk.Controls("OptOmk" & CStr(I)).TabIndex = 0
                FrameAcnt.Controls("OptAcnt" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FrameAcnt.Controls("OptAcnt" & CStr(I)).Visible = False
                FrameAcnt.Controls("OptAcnt" & CStr(I)).TabIndex = 0
            End If
            ' FramPaper and FramSign each need two option buttons, with suffixes 0 and 1.
            If I <= 1 Then
                FramPaper.Controls("OptPaper" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramPaper.Controls("OptPaper" & CStr(I)).Visible = False
                FramPaper.Controls("OptPaper" & CStr(I)).TabIndex = 0
                FramSign.Controls("OptSign" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramSign.Controls("OptSign" & CStr(I)).Visible = False
                FramSign.Controls("OptSign" & CStr(I)).TabIndex = 0
            End If
            ' FramNbr must hold 21 option buttons, OptNbr0 through OptNbr20, the widest option
            ' group in this loop.
            If I <= 20 Then
                FramNbr.Controls("OptNbr" & CStr(I)).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
                FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                FramNbr.Controls("OptNbr" & CStr(I)).TabIndex = 0
            End If
        Next I
        ' The single controls follow the same pattern outside the loop: they are built and wired
        ' only on the "Y" call, then restyled and hidden on every call.
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf Me.CmdPrt_Click
        End If
        CmdPrt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPrt.Visible = False
        If FormBgn = "Y" Then
            ' CmdPrtA is created here without a Click handler, and so is CmdDo below.
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
        End If
        CmdPrtA.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdPrtA.Visible = False
        If FormBgn = "Y" Then
            CmdSave = New System.Windows.Forms.Button
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
            AddHandler CmdSave.Click, AddressOf Me.CmdSave_Click
        End If
        CmdSave.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdSave.Visible = False
        If FormBgn = "Y" Then
            CmdEnd = New System.Windows.Forms.Button
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
            AddHandler CmdEnd.Click, AddressOf Me.CmdEnd_Click
        End If
        CmdEnd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdEnd.Visible = False
        If FormBgn = "Y" Then
            CmdDo = New System.Windows.Forms.Button
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
        End If
        CmdDo.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdDo.Visible = False
        ' DGd1, DGd3, List1 and List2 are never created in this method, so they must already exist
        ' before it runs.
        DGd1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        DGd1.Visible = False
        DGd3.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        DGd3.Visible = False
        List1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        List1.Visible = False
        List2.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        List2.Visible = False
        If FormBgn = "Y" Then
            LabelItem = New System.Windows.Forms.Label
            Me.Controls.Add(LabelItem)
            LabelItem.Text = ""
        End If
        LabelItem.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        LabelItem.Visible = False
        If FormBgn = "Y" Then
            CmdGo = New System.Windows.Forms.Button
            Me.Controls.Add(CmdGo)
            CmdGo.Text = ""
            AddHandler CmdGo.Click, AddressOf Me.CmdGo_Click
        End If
        CmdGo.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9))
        CmdGo.Visible = False
    End Sub
    Sub ControlHide2()
    End Sub
End Class
