' Builds or refreshes the form's runtime control sets and leaves every one of them hidden, all
' with the same font. ControlHide first handles the fixed frames. It then runs one index loop from
' 0 to 150 that covers each control array up to that array's own upper bound, and finishes with
' the single buttons and the two grids. When the shared flag FormBgn equals "Y", each array slot
' and single button is first created, added to the form's Controls collection with empty text and
' wired to a shared event handler; with any other value the method reuses the instances already
' held in those fields. Option controls inside the frames are never created here and are found by
' name in each frame's child collection.
Partial Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form
#Region "Windows Form 設計工具產生的程式碼 "
    '注意: 以下為 Windows Form 設計工具所需的程序

    Public Sub ControlHide()
        ' Font size is FontRate times 9 points, narrowed to Single; with FontRate 1.5 the size is
        ' 13.5. Every font in this method uses the same face and the same size formula, so a
        ' change to scaling has to be repeated in each assignment.
        FramBnd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramBnd.Visible = False '20180426
        FramBnd.TabIndex = 0
        FramDci.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramDci.Visible = False '20180426
        FramDci.TabIndex = 0
        FramDes.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramDes.Visible = False '20180426
        FramDes.TabIndex = 0
        FramKind.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramKind.Visible = False '20180426
        FramKind.TabIndex = 0
        FramNbr.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramNbr.Visible = False '20180426
        FramNbr.TabIndex = 0
        FramIndex.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramIndex.Visible = False '20180426
        FramIndex.TabIndex = 0
        FramOmk.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramOmk.Visible = False '20180426
        FramOmk.TabIndex = 0
        FramPage.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramPage.Visible = False '20180426
        FramPage.TabIndex = 0
        FramPaper.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramPaper.Visible = False '20180426
        FramPaper.TabIndex = 0
        FramSign.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramSign.Visible = False '20180426
        FramSign.TabIndex = 0
        FrameAcnt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FrameAcnt.Visible = False '20180426
        FrameAcnt.TabIndex = 0
        FramWord.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        FramWord.Visible = False '20180426
        FramWord.TabIndex = 0

        ' One counter drives all arrays, and each block below is gated by its array's highest
        ' index, so the loop bound 150 matches the largest ranges (Text1 and Text4, 151 slots).
        ' Each array must be declared with at least the bound its block uses, for example Cmd0
        ' with indices 0 to 12, or the indexer throws.
        For I As Integer = 0 To 150
            If I <= 12 Then
                ' With FormBgn "Y" the slot is filled with a new button; otherwise creation is
                ' skipped and the lines below work on whatever instance the slot already holds, so
                ' a slot that is still Nothing throws NullReferenceException.
                If FormBgn = "Y" Then
                    Cmd0(I) = New System.Windows.Forms.Button
                    ' Added straight to the form's Controls rather than to any frame, so the form
                    ' itself is the parent.
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    ' All thirteen Cmd0 buttons share Cmd0_Click, so the handler can tell them
                    ' apart only through its sender argument. A second call with FormBgn "Y" adds
                    ' fresh buttons and handlers, while the earlier ones stay in the form's
                    ' collection.
                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If
                Cmd0(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Cmd0(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Cmd0(I).Visible = False '20180426
                Cmd0(I).TabIndex = 0
            End If

            ' Cmd1 covers indices 0 to 15, sixteen buttons that share Cmd1_Click.
            If I <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If
                Cmd1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Cmd1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Cmd1(I).Visible = False '20180426
                Cmd1(I).TabIndex = 0
            End If
            If I <= 10 Then
            End If
            ' LblNbr and TxtNbr are paired by index 0 to 7, and all eight text boxes share
            ' TxtNbr_KeyDown.
            If I <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If
                LblNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                LblNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                LblNbr(I).Visible = False '20180426
                ' The text box has its own FormBgn check, separate from the label's, so when
                ' FormBgn isn't "Y" both LblNbr and TxtNbr must already be filled for every index
                ' up to 7.
                If FormBgn = "Y" Then
                    TxtNbr(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""
                    AddHandler TxtNbr(I).KeyDown, AddressOf TxtNbr_KeyDown
                End If
                TxtNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                TxtNbr(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                TxtNbr(I).Visible = False '20180426
                TxtNbr(I).TabIndex = 0
            End If
            ' LblExp spans 0 to 15 like Cmd1 and is the only array here given a fixed blue fore
            ' color.
            If I <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If
                LblExp(I).ForeColor = System.Drawing.Color.Blue '20180426
                LblExp(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                LblExp(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                LblExp(I).Visible = False '20180426
            End If
            ' CmdReturn spans 0 to 5, six buttons on one CmdReturn_Click handler.
            If I <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""
                    AddHandler CmdReturn(I).Click, AddressOf CmdReturn_Click
                End If
                CmdReturn(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                CmdReturn(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                CmdReturn(I).Visible = False '20180426
            End If
            ' Label1 has 131 slots, 0 to 130.
            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If
                Label1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Label1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Label1(I).Visible = False '20180426
            End If
            ' This condition holds on every pass of the loop, so Text1 and Text4 cover all 151
            ' indices; only Text1 gets a KeyDown handler.
            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text1(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text1(I).Visible = False '20180426
                Text1(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text4(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                End If
                Text4(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text4(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text4(I).Visible = False '20180426
                Text4(I).TabIndex = 0
            End If
            ' Five arrays share indices 0 to 40: Label5, Text5, Text6, Text8 and Text7. Only Text8
            ' is wired to a KeyDown handler, and Label5 and Text5 keep whatever TabIndex they
            ' already had.
            If I <= 40 Then
                If FormBgn = "Y" Then
                    Label5(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label5(I))
                    Label5(I).Text = ""
                End If
                Label5(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Label5(I).Visible = False '20180426
                If FormBgn = "Y" Then
                    Text5(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text5(I))
                    Text5(I).Text = ""
                End If
                Text5(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text5(I).Visible = False '20180426
                If FormBgn = "Y" Then
                    Text6(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text6(I))
                    Text6(I).Text = ""
                End If
                Text6(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text6(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text6(I).Visible = False '20180426
                Text6(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text8(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text8(I))
                    Text8(I).Text = ""
                    AddHandler Text8(I).KeyDown, AddressOf Text8_KeyDown
                End If
                Text8(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text8(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text8(I).Visible = False '20180426
                Text8(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text7(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text7(I))
                    Text7(I).Text = ""
                End If
                Text7(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text7(I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Text7(I).Visible = False '20180426
                Text7(I).TabIndex = 0
            End If
            ' Option controls are not created here but looked up by name in the frame's child
            ' collection, for example "OptWord0" through "OptWord5". The string indexer returns
            ' Nothing for a name it can't find, so every name in each range must exist or the
            ' property set throws.
            If I <= 5 Then
                Me.FramWord.Controls("OptWord" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramWord.Controls("OptWord" & I).Visible = False '20180426
            End If
            ' OptDci and OptIndex both use indices 0 to 4 within their frames.
            If I <= 4 Then
                Me.FramDci.Controls("OptDci" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramDci.Controls("OptDci" & I).Visible = False '20180426
                Me.FramDci.Controls("OptDci" & I).TabIndex = 0
                Me.FramIndex.Controls("OptIndex" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramIndex.Controls("OptIndex" & I).Visible = False '20180426
                Me.FramIndex.Controls("OptIndex" & I).TabIndex = 0
            End If
            If I <= 3 Then
                Me.FramDes.Controls("OptDes" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramDes.Controls("OptDes" & I).Visible = False '20180426
                Me.FramDes.Controls("OptDes" & I).TabIndex = 0
            End If
            ' OptPage and OptPSRec use indices 0 to 2. FramPiCsRec is not among the frames set at
            ' the top, so only its option children change here.
            If I <= 2 Then
                Me.FramPage.Controls("OptPage" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramPage.Controls("OptPage" & I).Visible = False '20180426
                Me.FramPage.Controls("OptPage" & I).TabIndex = 0
                Me.FramPiCsRec.Controls("OptPSRec" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramPiCsRec.Controls("OptPSRec" & I).Visible = False '20180426
                Me.FramPiCsRec.Controls("OptPSRec" & I).TabIndex = 0
            End If
            ' The two limits together admit only 1 and 2, so no option numbered 0 is touched in
            ' these three frames; at I = 0 the lookups would have been "OptBnd0", "OptOmk0" and
            ' "OptAcnt0".
            If I <= 2 And I > 0 Then
                Me.FramBnd.Controls("OptBnd" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramBnd.Controls("OptBnd" & I).Visible = False '20180426
                Me.FramBnd.Controls("OptBnd" & I).TabIndex = 0
                Me.FramOmk.Controls("OptOmk" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramOmk.Controls("OptOmk" & I).Visible = False '20180426
                Me.FramOmk.Controls("OptOmk" & I).TabIndex = 0
                Me.FrameAcnt.Controls("OptAcnt" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FrameAcnt.Controls("OptAcnt" & I).Visible = False '20180426
                Me.FrameAcnt.Controls("OptAcnt" & I).TabIndex = 0
            End If
            ' OptPaper and OptSign take indices 0 and 1.
            If I <= 1 Then
                Me.FramPaper.Controls("OptPaper" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramPaper.Controls("OptPaper" & I).Visible = False '20180426
                Me.FramPaper.Controls("OptPaper" & I).TabIndex = 0
                Me.FramSign.Controls("OptSign" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramSign.Controls("OptSign" & I).Visible = False '20180426
                Me.FramSign.Controls("OptSign" & I).TabIndex = 0
            End If

            ' OptNbr runs from 0 to 20, 21 names looked up in FramNbr.
            If I <= 20 Then
                Me.FramNbr.Controls("OptNbr" & I).Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
                Me.FramNbr.Controls("OptNbr" & I).Visible = False '20180426
                Me.FramNbr.Controls("OptNbr" & I).TabIndex = 0
            End If
        Next

        ' The single buttons follow the same create-then-style pattern as the arrays but sit
        ' outside the loop, so each is handled once per call.
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If
        CmdPrt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdPrt.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdPrt.Visible = False '20180426

        If FormBgn = "Y" Then
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If
        CmdPrtA.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdPrtA.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdPrtA.Visible = False '20180426

        If FormBgn = "Y" Then
            CmdSave = New System.Windows.Forms.Button
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
        End If
        CmdSave.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdSave.Visible = False '20180426

        If FormBgn = "Y" Then
            CmdEnd = New System.Windows.Forms.Button
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
            AddHandler CmdEnd.Click, AddressOf CmdEnd_Click
        End If
        CmdEnd.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdEnd.Visible = False '20180426

        If FormBgn = "Y" Then
            CmdPrtSend = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtSend)
            CmdPrtSend.Text = ""
            AddHandler CmdPrtSend.Click, AddressOf CmdPrtSend_Click
        End If
        CmdPrtSend.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdPrtSend.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdPrtSend.Visible = False '20180426

        If FormBgn = "Y" Then
            CmdToWord = New System.Windows.Forms.Button
            Me.Controls.Add(CmdToWord)
            CmdToWord.Text = ""
            AddHandler CmdToWord.Click, AddressOf CmdToWord_Click
        End If
        CmdToWord.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdToWord.Visible = False '20180426

        If FormBgn = "Y" Then
            CmdDo = New System.Windows.Forms.Button
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
            AddHandler CmdDo.Click, AddressOf CmdDo_Click
        End If
        CmdDo.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        CmdDo.Visible = False '20180426

        ' DGd1 and DGd3 are never created in this method, so they must already exist whatever
        ' FormBgn holds.
        DGd1.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        ' Nothing in this method sets Visible to True, so after a call every control it touches is
        ' hidden.
        DGd1.Visible = False '20180426
        DGd3.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9)) '20180426
        DGd3.Visible = False '20180426
    End Sub
    Public Sub ControlHide2()

    End Sub
#End Region
End Class
