' Puts the export form into a known idle state by hiding every frame, control array and single
' control on it, and giving each the same "細明體" font scaled by the shared FontRate. The shared
' flag FormBgn decides whether controls are built: when it is "Y", each button, label and text box
' is constructed, added to the form's Controls and, where a handler exists, wired to it; otherwise
' the instances built by an earlier call are reused. Option buttons inside the designer frames are
' never created here but are looked up by composed names such as "OptDci3". Nothing is positioned
' or shown, so later code must place and reveal what it needs.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Xml                                     '--- 505.33 ---
Imports Excel = Microsoft.Office.Interop.Excel
Imports ADODB
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form


#Region "副程式 指令"
    ''' <summary>
    ''' Hides the frames first and then everything they and the form hold, so no control from an
    ''' earlier screen stays visible. The font size is 9 times FontRate, so a FontRate of 1.25 gives
    ''' 11.25 point text and a FontRate of 1 keeps 9 point text. Every TabIndex is set to 0, so any
    ''' tab order a screen needs must be assigned after this runs.
    ''' </summary>
    Sub ControlHide()
        '---4.2--
        FramBnd.Font = New Font("細明體", 9 * FontRate)
        FramBnd.Visible = False
        FramBnd.TabIndex = 0
        FramDci.Font = New Font("細明體", 9 * FontRate)
        FramDci.Visible = False
        FramDci.TabIndex = 0
        FramDes.Font = New Font("細明體", 9 * FontRate)
        FramDes.Visible = False
        FramDes.TabIndex = 0
        FramKind.Font = New Font("細明體", 9 * FontRate)
        FramKind.Visible = False
        FramKind.TabIndex = 0
        FramNbr.Font = New Font("細明體", 9 * FontRate)
        FramNbr.Visible = False
        FramNbr.TabIndex = 0
        FramIndex.Font = New Font("細明體", 9 * FontRate)
        FramIndex.Visible = False
        FramIndex.TabIndex = 0
        FramOmk.Font = New Font("細明體", 9 * FontRate)
        FramOmk.Visible = False
        FramOmk.TabIndex = 0
        FramPage.Font = New Font("細明體", 9 * FontRate)
        FramPage.Visible = False
        FramPage.TabIndex = 0
        FramPaper.Font = New Font("細明體", 9 * FontRate)
        FramPaper.Visible = False
        FramPaper.TabIndex = 0
        FramSign.Font = New Font("細明體", 9 * FontRate)
        FramSign.Visible = False
        FramSign.TabIndex = 0
        FrameAcnt.Font = New Font("細明體", 9 * FontRate)
        FrameAcnt.Visible = False
        FrameAcnt.TabIndex = 0
        FramWord.Font = New Font("細明體", 9 * FontRate)
        FramWord.Visible = False
        FramWord.TabIndex = 0
        '---- 4.2 ----'
        For J = 0 To 150
            If J <= 12 Then                                  '2020/10/27
                ' Controls are built only when FormBgn is "Y". On any other value the array slots
                ' must already hold controls from an earlier "Y" call, or the font assignment
                ' below fails on Nothing. A second "Y" call would add a new set of controls and
                ' handlers while the earlier set stays in Me.Controls.
                If FormBgn = "Y" Then
                    Cmd0(J) = New Button
                    Me.Controls.Add(Cmd0(J))
                    Cmd0(J).Text = ""
                    ' The same Cmd0_Click handler is attached to all 13 buttons, so the handler
                    ' itself must tell the buttons apart.
                    AddHandler Cmd0(J).Click, AddressOf Cmd0_Click
                End If
                Cmd0(J).Font = New Font("細明體", 9 * FontRate)
                Cmd0(J).Font = New Font("細明體", 9 * FontRate)
                Cmd0(J).Visible = False
                Cmd0(J).TabIndex = 0
            End If
            If J <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(J) = New Button
                    Me.Controls.Add(Cmd1(J))
                    Cmd1(J).Text = ""
                    AddHandler Cmd1(J).Click, AddressOf Cmd1_Click
                End If
                Cmd1(J).Font = New Font("細明體", 9 * FontRate)
                Cmd1(J).Font = New Font("細明體", 9 * FontRate)
                Cmd1(J).Visible = False
                Cmd1(J).TabIndex = 0
            End If
            If J <= 10 Then
                '--- 4.3 --
            End If
            If J <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(J) = New Label
                    Me.Controls.Add(LblNbr(J))
                    LblNbr(J).Text = ""
                End If
                LblNbr(J).Font = New Font("細明體", 9 * FontRate)
                LblNbr(J).Font = New Font("細明體", 9 * FontRate)
                LblNbr(J).Visible = False
                ' TxtNbr boxes pair index for index with the LblNbr labels above and share one
                ' KeyDown handler.
                If FormBgn = "Y" Then
                    TxtNbr(J) = New TextBox
                    Me.Controls.Add(TxtNbr(J))
                    TxtNbr(J).BorderStyle = BorderStyle.FixedSingle
                    TxtNbr(J).Text = ""
                    AddHandler TxtNbr(J).KeyDown, AddressOf TxtNbr_KeyDown
                End If
                TxtNbr(J).Font = New Font("細明體", 9 * FontRate)
                TxtNbr(J).Visible = False
                TxtNbr(J).TabIndex = 0
            End If
            If J <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(J) = New Label
                    Me.Controls.Add(LblExp(J))
                    LblExp(J).Text = ""
                End If
                ' LblExp labels get blue text on every call, not just when they are created, so a
                ' colour changed elsewhere is reset here.
                LblExp(J).ForeColor = System.Drawing.Color.Blue         '--- 4.2 --
                LblExp(J).Font = New Font("細明體", 9 * FontRate)
                LblExp(J).Font = New Font("細明體", 9 * FontRate)
                LblExp(J).Visible = False
            End If
            If J <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(J) = New Button
                    Me.Controls.Add(CmdReturn(J))
                    CmdReturn(J).Text = ""
                    AddHandler CmdReturn(J).Click, AddressOf CmdReturn_Click
                End If
                CmdReturn(J).Font = New Font("細明體", 9 * FontRate)
                CmdReturn(J).Font = New Font("細明體", 9 * FontRate)
                CmdReturn(J).Visible = False
            End If
            If J <= 130 Then
                If FormBgn = "Y" Then
                    Label1(J) = New Label
                    Me.Controls.Add(Label1(J))
                    Label1(J).Text = ""
                End If
                Label1(J).Font = New Font("細明體", 9 * FontRate)
                Label1(J).Font = New Font("細明體", 9 * FontRate)
                Label1(J).Visible = False
            End If
            ' This cap is the loop's own upper bound, so Text1 and Text4 receive every index from
            ' 0 to 150 and need 151 slots each.
            If J <= 150 Then                                      '2013/10/29 ,2020/10/22
                If FormBgn = "Y" Then
                    Text1(J) = New TextBox
                    Me.Controls.Add(Text1(J))
                    Text1(J).Text = ""
                    Text1(J).BorderStyle = BorderStyle.FixedSingle
                    AddHandler Text1(J).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(J).Font = New Font("細明體", 9 * FontRate)
                Text1(J).Font = New Font("細明體", 9 * FontRate)
                Text1(J).Visible = False
                Text1(J).TabIndex = 0
                If FormBgn = "Y" Then
                    Text4(J) = New TextBox
                    Me.Controls.Add(Text4(J))
                    Text4(J).Text = ""
                    Text4(J).BorderStyle = BorderStyle.FixedSingle
                    AddHandler Text4(J).KeyDown, AddressOf Text4_KeyDown
                End If
                Text4(J).Font = New Font("細明體", 9 * FontRate)
                Text4(J).Font = New Font("細明體", 9 * FontRate)
                Text4(J).Visible = False
                Text4(J).TabIndex = 0
            End If
            If J <= 40 Then
                If FormBgn = "Y" Then
                    Label5(J) = New Label
                    Me.Controls.Add(Label5(J))
                    Label5(J).Text = ""
                End If
                Label5(J).Font = New Font("細明體", 9 * FontRate)
                Label5(J).Visible = False
                ' Text5 is the only box in this group with a KeyDown handler; Label5, Text6, Text7
                ' and Text8 are created with no event wiring here.
                If FormBgn = "Y" Then
                    Text5(J) = New TextBox                       '2020/10/22
                    Me.Controls.Add(Text5(J))
                    Text5(J).Text = ""
                    Text5(J).BorderStyle = BorderStyle.FixedSingle
                    AddHandler Text5(J).KeyDown, AddressOf Text5_KeyDown   '2020/10/22
                End If
                Text5(J).Font = New Font("細明體", 9 * FontRate)
                Text5(J).Visible = False
                If FormBgn = "Y" Then                           '2020/10/22
                    Text6(J) = New TextBox
                    Me.Controls.Add(Text6(J))
                    Text6(J).Text = ""
                    Text6(J).BorderStyle = BorderStyle.FixedSingle
                End If
                Text6(J).Font = New Font("細明體", 9 * FontRate)
                Text6(J).Visible = False
                Text6(J).TabIndex = 0
                If FormBgn = "Y" Then
                    Text8(J) = New TextBox
                    Me.Controls.Add(Text8(J))
                    Text8(J).Text = ""
                    Text8(J).BorderStyle = BorderStyle.FixedSingle
                End If
                Text8(J).Font = New Font("細明體", 9 * FontRate)
                Text8(J).Visible = False
                Text8(J).TabIndex = 0
                If FormBgn = "Y" Then
                    Text7(J) = New TextBox
                    Me.Controls.Add(Text7(J))
                    Text7(J).Text = ""
                    Text7(J).BorderStyle = BorderStyle.FixedSingle
                End If
                Text7(J).Font = New Font("細明體", 9 * FontRate)
                Text7(J).Visible = False
                Text7(J).TabIndex = 0

            End If
            ' From here on the controls come from the designer and are reached by name inside
            ' their frame. Controls.Item with a string key returns Nothing when no child has that
            ' name, so each composed name, such as "OptWord5" for J = 5, must exist in its frame
            ' or the property set fails.
            If J <= 5 Then
                '--- 4.2 ----
                Me.FramWord.Controls.Item("OptWord" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramWord.Controls.Item("OptWord" & J).Visible = False
            End If
            If J <= 4 Then
                Me.FramDci.Controls.Item("OptDci" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramDci.Controls.Item("OptDci" & J).Visible = False
                Me.FramDci.Controls.Item("OptDci" & J).TabIndex = 0
                Me.FramIndex.Controls.Item("OptIndex" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramIndex.Controls.Item("OptIndex" & J).Visible = False
                Me.FramIndex.Controls.Item("OptIndex" & J).TabIndex = 0
            End If
            If J <= 3 Then
                Me.FramDes.Controls.Item("OptDes" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramDes.Controls.Item("OptDes" & J).Visible = False
                Me.FramDes.Controls.Item("OptDes" & J).TabIndex = 0
            End If
            ' OptPSRec0 to OptPSRec2 are hidden inside FramPiCsRec, but FramPiCsRec itself is not
            ' hidden or re-fonted anywhere in this method.
            If J <= 2 Then
                Me.FramPage.Controls.Item("OptPage" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramPage.Controls.Item("OptPage" & J).Visible = False
                Me.FramPage.Controls.Item("OptPage" & J).TabIndex = 0
                Me.FramPiCsRec.Controls.Item("OptPSRec" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramPiCsRec.Controls.Item("OptPSRec" & J).Visible = False
                Me.FramPiCsRec.Controls.Item("OptPSRec" & J).TabIndex = 0
            End If
            ' These three frames number their options from 1, so only J = 1 and J = 2 are used,
            ' giving names like "OptBnd1" and "OptAcnt2"; no "OptBnd0" is looked up.
            If J > 0 And J <= 2 Then
                Me.FramBnd.Controls.Item("OptBnd" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramBnd.Controls.Item("OptBnd" & J).Visible = False
                Me.FramBnd.Controls.Item("OptBnd" & J).TabIndex = 0
                Me.FramOmk.Controls.Item("OptOmk" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramOmk.Controls.Item("OptOmk" & J).Visible = False
                Me.FramOmk.Controls.Item("OptOmk" & J).TabIndex = 0
                Me.FrameAcnt.Controls.Item("OptAcnt" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FrameAcnt.Controls.Item("OptAcnt" & J).Visible = False
                Me.FrameAcnt.Controls.Item("OptAcnt" & J).TabIndex = 0
            End If
            ' Paper and sign options exist only as index 0 and 1, for example "OptPaper0" and
            ' "OptSign1".
            If J <= 1 Then
                Me.FramPaper.Controls.Item("OptPaper" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramPaper.Controls.Item("OptPaper" & J).Visible = False
                Me.FramPaper.Controls.Item("OptPaper" & J).TabIndex = 0
                Me.FramSign.Controls.Item("OptSign" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramSign.Controls.Item("OptSign" & J).Visible = False
                Me.FramSign.Controls.Item("OptSign" & J).TabIndex = 0
            End If
            ' FramNbr is the largest named group, with 21 options from "OptNbr0" to "OptNbr20".
            If J <= 20 Then
                Me.FramNbr.Controls.Item("OptNbr" & J).Font = New Font("細明體", 9 * FontRate)
                Me.FramNbr.Controls.Item("OptNbr" & J).Visible = False
                Me.FramNbr.Controls.Item("OptNbr" & J).TabIndex = 0
            End If
        Next J

        ' The single command buttons follow the same rule as the arrays: built and added only when
        ' FormBgn is "Y", then re-fonted and hidden on every call.
        If FormBgn = "Y" Then
            CmdPrt = New Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If
        CmdPrt.Font = New Font("細明體", 9 * FontRate)
        CmdPrt.Visible = False
        ' CmdPrtA gets no Click handler here, so any response to it depends on wiring outside this
        ' method.
        If FormBgn = "Y" Then
            CmdPrtA = New Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
        End If
        CmdPrtA.Font = New Font("細明體", 9 * FontRate)
        CmdPrtA.Visible = False
        If FormBgn = "Y" Then
            CmdSave = New Button
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
            AddHandler CmdSave.Click, AddressOf CmdSave_Click
        End If
        CmdSave.Font = New Font("細明體", 9 * FontRate)
        CmdSave.Visible = False
        If FormBgn = "Y" Then
            CmdEnd = New Button
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
            AddHandler CmdEnd.Click, AddressOf CmdEnd_Click
        End If
        CmdEnd.Font = New Font("細明體", 9 * FontRate)
        CmdEnd.Visible = False
        ' CmdDo, like CmdPrtA, is created without a Click handler.
        If FormBgn = "Y" Then
            CmdDo = New Button
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
        End If
        CmdDo.Font = New Font("細明體", 9 * FontRate)
        CmdDo.Visible = False
        ' DGd1, DGd3, List1 and List2 are never constructed here, so they must already exist
        ' before this method runs.
        DGd1.Font = New Font("細明體", 9 * FontRate)
        DGd1.Visible = False
        DGd3.Font = New Font("細明體", 9 * FontRate)
        DGd3.Visible = False
        '4.2--------
        List1.Font = New Font("細明體", 9 * FontRate)
        List1.Visible = False
        List2.Font = New Font("細明體", 9 * FontRate)
        List2.Visible = False
        ' LabelItem is built and hidden like the other single controls and has no handler.
        If FormBgn = "Y" Then
            LabelItem = New Label
            Me.Controls.Add(LabelItem)
            LabelItem.Text = ""
        End If
        LabelItem.Font = New Font("細明體", 9 * FontRate)
        LabelItem.Visible = False
        If FormBgn = "Y" Then
            ' CmdGo is the last control handled; it is wired to CmdGo_Click when created and is
            ' hidden on every call.
            CmdGo = New Button
            Me.Controls.Add(CmdGo)
            CmdGo.Text = ""
            AddHandler CmdGo.Click, AddressOf CmdGo_Click
        End If
        CmdGo.Font = New Font("細明體", 9 * FontRate)
        CmdGo.Visible = False
    End Sub
    Sub ControlHide2()
    End Sub

#End Region

End Class
