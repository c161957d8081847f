' Hides the form's controls and applies a font scaled by FontRate to each of them. When FormBgn is
' "Y", it first builds the control arrays and the single command buttons, adds them to the form,
' clears their text and attaches their Click or KeyDown handlers. On later calls with any other
' FormBgn value it only restyles and hides, so the array slots must already hold controls by then.
' Option buttons inside the frames are never created here. They are found by name in each frame's
' Controls collection, so the designer must supply every name the loop builds. ControlHide2 is
' empty.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.DataSet
Imports System.Math
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    '**********************************************************************************
    '控制項目隱藏
    '**********************************************************************************
    Sub ControlHide()

        ' Every frame gets the 9-point base size multiplied by FontRate (for example, FontRate 1.2
        ' gives 10.8 points), and is hidden with tab index 0. Hiding a frame also hides the option
        ' buttons inside it, but the loop below still restyles and hides those buttons one by one.
        Me.FramBnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramBnd.Visible = False
        Me.FramBnd.TabIndex = 0

        Me.FramDci.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramDci.Visible = False
        Me.FramDci.TabIndex = 0

        Me.FramDes.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramDes.Visible = False
        Me.FramDes.TabIndex = 0

        Me.FramKind.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramKind.Visible = False
        Me.FramKind.TabIndex = 0

        Me.FramNbr.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramNbr.Visible = False
        Me.FramNbr.TabIndex = 0

        Me.FramIndex.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramIndex.Visible = False
        Me.FramIndex.TabIndex = 0

        Me.FramOmk.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramOmk.Visible = False
        Me.FramOmk.TabIndex = 0

        Me.FramPage.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramPage.Visible = False
        Me.FramPage.TabIndex = 0

        Me.FramPaper.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramPaper.Visible = False
        Me.FramPaper.TabIndex = 0

        Me.FramSign.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramSign.Visible = False
        Me.FramSign.TabIndex = 0

        Me.FrameAcnt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FrameAcnt.Visible = False
        Me.FrameAcnt.TabIndex = 0

        Me.FramWord.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.FramWord.Visible = False
        Me.FramWord.TabIndex = 0


        ' One pass from 0 to 150 serves arrays of different lengths, and each If caps the index
        ' for its own array. For example, at I = 20 only Label1, Text1, Text4, the
        ' Label5/Text5/Text6/Text8/Text7 group and OptNbr20 are touched, because Cmd0 stops at 12,
        ' Cmd1 and LblExp stop at 15, LblNbr/TxtNbr stop at 7 and CmdReturn stops at 5.
        For I As Integer = 0 To 150
            If I <= 12 Then
                If FormBgn = "Y" Then
                    ' Creation and AddHandler happen together and only when FormBgn is "Y". This
                    ' way a later call to ControlHide with another flag value does not attach a
                    ' second Click handler to the same button. Adding the button to Me.Controls is
                    ' what makes it part of the form.
                    Cmd0(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If

                ' The font is rebuilt on every call, not just at creation, so a changed FontRate
                ' takes effect whenever ControlHide runs again.
                Cmd0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd0(I).Visible = False
                Cmd0(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    ' Cmd1 holds 16 buttons (indexes 0 to 15), and all of them share the
                    ' Cmd1_Click handler.
                    Cmd1(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If

                Cmd1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If
            If I <= 10 Then
            End If

            ' LblNbr and TxtNbr are paired by index, eight of each (0 to 7). Only the text boxes
            ' get a KeyDown handler and a tab index reset. The labels are only restyled and
            ' hidden.
            If I <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If

                LblNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblNbr(I).Visible = False

                If FormBgn = "Y" Then
                    TxtNbr(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""
                    AddHandler TxtNbr(I).KeyDown, AddressOf TxtNbr_KeyDown
                End If

                TxtNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                TxtNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If
            ' LblExp covers indexes 0 to 15. Its text colour is set to blue on every call, not
            ' just when it is created.
            If I <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If

                LblExp(I).ForeColor = System.Drawing.Color.Blue
                LblExp(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblExp(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblExp(I).Visible = False
            End If
            ' CmdReturn covers indexes 0 to 5. Its TabIndex is not touched here, unlike Cmd0 and
            ' Cmd1, so it keeps whatever tab order it already had.
            If I <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""
                    AddHandler CmdReturn(I).Click, AddressOf CmdReturn_Click
                End If

                CmdReturn(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdReturn(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdReturn(I).Visible = False
            End If


            ' Label1 has the largest label range, 131 entries (0 to 130), and gets no event
            ' handler.
            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If

                Label1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label1(I).Visible = False
            End If

            ' This test holds for every value of the loop, so Text1 and Text4 each get all 151
            ' indexes. Only Text1 receives a KeyDown handler. Text4 is created, restyled and
            ' hidden without any event wiring.
            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If

                Text1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text1(I).Visible = False
                Text1(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text4(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                End If

                Text4(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text4(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text4(I).Visible = False
                Text4(I).TabIndex = 0
            End If
            ' Label5, Text5, Text6, Text8 and Text7 share the range 0 to 40, giving 41 of each. Of
            ' these, only Text8 gets a KeyDown handler. Label5 and Text5 keep their existing tab
            ' index, while Text6, Text8 and Text7 are reset to 0.
            If I <= 40 Then
                If FormBgn = "Y" Then
                    Label5(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label5(I))
                    Label5(I).Text = ""
                End If
                Label5(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label5(I).Visible = False


                If FormBgn = "Y" Then
                    Text5(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text5(I))
                    Text5(I).Text = ""
                End If
                Text5(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text5(I).Visible = False

                If FormBgn = "Y" Then
                    Text6(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text6(I))
                    Text6(I).Text = ""
                End If

                Text6(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text6(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text6(I).Visible = False
                Text6(I).TabIndex = 0


                If FormBgn = "Y" Then
                    Text8(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text8(I))
                    Text8(I).Text = ""
                    AddHandler Text8(I).KeyDown, AddressOf Text8_KeyDown
                End If

                Text8(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text8(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text8(I).Visible = False
                Text8(I).TabIndex = 0

                If FormBgn = "Y" Then
                    Text7(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text7(I))
                    Text7(I).Text = ""
                End If

                Text7(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text7(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text7(I).Visible = False
                Text7(I).TabIndex = 0
            End If
            If I <= 5 Then
                ' The name is built from a prefix and the loop index, for example I = 3 gives
                ' "OptWord3". The lookup returns a plain Control, so only Control members such as
                ' Font and Visible are set. FramWord must contain OptWord0 through OptWord5 by
                ' exactly those names, or the lookup finds nothing and the property assignment
                ' fails.
                FramWord.Controls("OptWord" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)

                FramWord.Controls("OptWord" & CStr(I)).Visible = False
            End If


            If I <= 4 Then
                ' OptDci0 to OptDci4 and OptIndex0 to OptIndex4 are five buttons per frame,
                ' handled in the same pass.
                FramDci.Controls("OptDci" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDci.Controls("OptDci" & CStr(I)).Visible = False
                FramDci.Controls("OptDci" & CStr(I)).TabIndex = 0

                FramIndex.Controls("OptIndex" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramIndex.Controls("OptIndex" & CStr(I)).Visible = False
                FramIndex.Controls("OptIndex" & CStr(I)).TabIndex = 0
            End If
            If I <= 3 Then
                ' FramDes holds four option buttons, OptDes0 to OptDes3.
                FramDes.Controls("OptDes" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramDes.Controls("OptDes" & CStr(I)).Visible = False
                FramDes.Controls("OptDes" & CStr(I)).TabIndex = 0
            End If
            If I <= 2 Then
                ' OptPage0 to OptPage2 and OptPSRec0 to OptPSRec2 are three buttons each. The
                ' OptPSRec buttons are looked up in FramPiCsRec, whose own font and visibility are
                ' not set in the frame block above.
                FramPage.Controls("OptPage" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPage.Controls("OptPage" & CStr(I)).Visible = False
                FramPage.Controls("OptPage" & CStr(I)).TabIndex = 0

                FramPiCsRec.Controls("OptPSRec" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).Visible = False
                FramPiCsRec.Controls("OptPSRec" & CStr(I)).TabIndex = 0
            End If
            ' The I > 0 test skips index 0, so these frames are expected to hold buttons numbered
            ' from 1. Only OptBnd1, OptBnd2, OptOmk1, OptOmk2, OptAcnt1 and OptAcnt2 are touched.
            If I > 0 And I <= 2 Then
                FramBnd.Controls("OptBnd" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramBnd.Controls("OptBnd" & CStr(I)).Visible = False
                FramBnd.Controls("OptBnd" & CStr(I)).TabIndex = 0

                FramOmk.Controls("OptOmk" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramOmk.Controls("OptOmk" & CStr(I)).Visible = False
                FramOmk.Controls("OptOmk" & CStr(I)).TabIndex = 0

                FrameAcnt.Controls("OptAcnt" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FrameAcnt.Controls("OptAcnt" & CStr(I)).Visible = False
                FrameAcnt.Controls("OptAcnt" & CStr(I)).TabIndex = 0
            End If
            If I <= 1 Then
                ' FramPaper and FramSign each hold two buttons, numbered 0 and 1.
                FramPaper.Controls("OptPaper" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramPaper.Controls("OptPaper" & CStr(I)).Visible = False
                FramPaper.Controls("OptPaper" & CStr(I)).TabIndex = 0

                FramSign.Controls("OptSign" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramSign.Controls("OptSign" & CStr(I)).Visible = False
                FramSign.Controls("OptSign" & CStr(I)).TabIndex = 0
            End If
            If I <= 20 Then
                ' FramNbr carries the largest option group: 21 buttons, OptNbr0 to OptNbr20.
                FramNbr.Controls("OptNbr" & CStr(I)).Font = New System.Drawing.Font("細明體", FontRate * 9)
                FramNbr.Controls("OptNbr" & CStr(I)).Visible = False
                FramNbr.Controls("OptNbr" & CStr(I)).TabIndex = 0
            End If
        Next I

        ' The single command buttons follow the same pattern as the arrays: they are created and
        ' wired only when FormBgn is "Y", then restyled and hidden on every call.
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If

        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Visible = False

        If FormBgn = "Y" Then
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If

        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False

        If FormBgn = "Y" Then
            ' CmdSave is created and added to the form without a Click handler here, unlike the
            ' other command buttons in this block.
            CmdSave = New System.Windows.Forms.Button
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
        End If

        CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSave.Visible = False

        If FormBgn = "Y" Then
            CmdEnd = New System.Windows.Forms.Button
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
            AddHandler CmdEnd.Click, AddressOf CmdEnd_Click
        End If

        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEnd.Visible = False

        If FormBgn = "Y" Then
            CmdPrtSend = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtSend)
            CmdPrtSend.Text = ""
            AddHandler CmdPrtSend.Click, AddressOf CmdPrtSend_Click
        End If

        CmdPrtSend.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtSend.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtSend.Visible = False

        If FormBgn = "Y" Then
            CmdToWord = New System.Windows.Forms.Button
            Me.Controls.Add(CmdToWord)
            CmdToWord.Text = ""
            AddHandler CmdToWord.Click, AddressOf CmdToWord_Click
        End If

        CmdToWord.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdToWord.Visible = False

        If FormBgn = "Y" Then
            CmdDo = New System.Windows.Forms.Button
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
            AddHandler CmdDo.Click, AddressOf CmdDo_Click
        End If

        CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDo.Visible = False

        ' DGd1 and DGd3 are never created in this method, so they must already exist on the form.
        ' Here they are only given the scaled font and hidden.
        DGd1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        DGd1.Visible = False

        DGd3.Font = New System.Drawing.Font("細明體", FontRate * 9)
        DGd3.Visible = False
    End Sub
    '**********************************************************************************
    '控制項目隱藏End 
    '**********************************************************************************
    Sub ControlHide2()

    End Sub

End Class
