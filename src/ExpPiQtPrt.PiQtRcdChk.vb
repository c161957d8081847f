' Lays out one of four data-entry pages on this form for printing a PI document, and picks the
' page from the value of OTEXPN, "1" to "4". All positions and sizes are given in base units and
' multiplied by ScrRate (vertical) and ScrRate2 (horizontal), so the layout scales with those two
' shared factors. Controls are reached by building their names as strings ("Label1" & I, "Text1" &
' I) and looking them up in Me.Controls, so each page uses its own block of Text1xx numbers. Every
' page ends by placing the CmdAray buttons just below the last text box it shows and then focusing
' that page's first box.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels are touched both directly by name and through Me.Controls lookups, where the
    ''' loop index is appended to "Label1", so renaming one breaks the string lookup without any
    ''' compile error.
    ''' </summary>
    Friend WithEvents Label130 As Label
    Friend WithEvents Label129 As Label
    Friend WithEvents Label128 As Label
    Friend WithEvents Label127 As Label
    Friend WithEvents Label126 As Label
    Friend WithEvents Label125 As Label
    Friend WithEvents Label124 As Label
    Friend WithEvents Label123 As Label
    Friend WithEvents Label122 As Label
    Friend WithEvents Label121 As Label
    Friend WithEvents Label120 As Label
    Friend WithEvents Label119 As Label
    Friend WithEvents Label118 As Label
    Friend WithEvents Label117 As Label
    Friend WithEvents Label115 As Label
    Friend WithEvents Label114 As Label
    Friend WithEvents Label116 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents Label111 As Label
    Friend WithEvents Label110 As Label
    Friend WithEvents Label19 As Label

    ''' <summary>
    ''' Runs ControlHide first, then resizes the form and shows and positions only the controls of
    ''' the page chosen by OTEXPN; an OTEXPN value outside "1" to "4" matches no branch, so nothing
    ''' is laid out after the resize.
    ''' </summary>
    Sub PiQtRcdChk()
        ' One loop index is shared by all branches; each branch maps it to control numbers in its
        ' own way.
        Dim I As Integer
        ControlHide()
        ' The form is pinned to the top-left corner and sized to 7200 by 9600 base units, which is
        ' the area that all the offsets below are measured against.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        '----------------------------------------------------------------------------
        If OTEXPN = "1" Then
            ' For this print form the method returns here, after ControlHide and the form sizing
            ' have already run, so none of the page 1 controls are shown.
            If ExpTableStru.PRTFORM = "XXXPIPRT" Then
                Exit Sub
            End If
            ' CmdDo, CmdEnd and CmdAray2 stay hidden on page 1, so the only way forward from here
            ' is through CmdAray0 or CmdAray1.
            CmdDo.Visible = False
            CmdEnd.Visible = False 'End
            CmdAray2.Visible = False 'Array 2 回上一頁
            ' The captions for Label10 to Label14 match loop indexes 0 to 4, which are the five
            ' full-width header rows.
            Label10.Text = "交貨期間:"
            Label11.Text = "付款條件:"
            Label12.Text = "包裝方式:"
            Label13.Text = "附註 1 行:"
            Label14.Text = "附註 2 行:"
            ' These two headings sit above the block of charges that is added and the block that
            ' is subtracted.
            Label129.Text = "如果要在 PI 總金額後面增加某種金額者, 請輸在下面這六行 !"
            Label130.Text = "如果要在 PI 總金額後面減掉某種金額者, 請輸在下面這六行 !"
            '-----以下選項A-----------
            Label15.Text = "名目:"
            Label111.Text = "金額:"
            '-----以下選項B-----------
            Label16.Text = "名目:"
            Label112.Text = "金額:"
            '-----以下選項C-----------
            Label17.Text = "名目:"
            Label113.Text = "金額:"
            '-----以下選項D-----------
            Label18.Text = "名目:"
            Label114.Text = "金額:"
            '-----以下選項E-----------
            Label19.Text = "名目:"
            Label115.Text = "金額:"
            '-----以下選項F-----------
            Label110.Text = "名目:"
            Label116.Text = "金額:"
            '-----以下選項G-----------
            Label117.Text = "名目:"
            Label123.Text = "金額:"
            '-----以下選項H-----------
            Label118.Text = "名目:"
            Label124.Text = "金額:"
            '-----以下選項I-----------
            Label119.Text = "名目:"
            Label125.Text = "金額:"
            '-----以下選項J-----------
            Label120.Text = "名目:"
            Label126.Text = "金額:"
            '-----以下選項K-----------
            Label121.Text = "名目:"
            Label127.Text = "金額:"
            '-----以下選項L-----------
            Label122.Text = "名目:"
            Label128.Text = "金額:"
            For I = 0 To 28
                ' There are five header rows spaced 300 units apart starting at 100. For example,
                ' I=3 gives a top of 100 + 900 = 1000 units, with a narrow caption on the left and
                ' an 8600-wide text box on the right.
                If I <= 4 Then
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Top = 100 * ScrRate + I * 300 * ScrRate
                    Me.Controls("Label1" & I).Left = 0
                    Me.Controls("Label1" & I).Height = 290 * ScrRate
                    Me.Controls("Label1" & I).Width = 980 * ScrRate2
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = 100 * ScrRate + I * 300 * ScrRate
                    Me.Controls("Text1" & I).Left = 990 * ScrRate2
                    Me.Controls("Text1" & I).Height = 290 * ScrRate
                    Me.Controls("Text1" & I).Width = 8600 * ScrRate2
                End If
                '----------------------------------------------------------------------------
                Label129.Visible = True
                ' This is set on every pass through the loop with the same values, so its final
                ' place is fixed at 1700, just above the first charge row at 2000.
                Label129.Left = 1000 * ScrRate2
                Label129.Height = 300 * ScrRate
                Label129.Width = 8600 * ScrRate2
                Label129.Top = 1700 * ScrRate
                '----------------------------------------------------------------------------
                If I > 4 And I <= 10 Then
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Left = 0
                    Me.Controls("Label1" & I).Height = 290 * ScrRate
                    Me.Controls("Label1" & I).Width = 600 * ScrRate2
                    Me.Controls("Label1" & I).Top = 2000 * ScrRate + (I - 5) * 300 * ScrRate
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
                    Me.Controls("Text1" & I).Left = 610 * ScrRate2
                    Me.Controls("Text1" & I).Height = 290 * ScrRate
                    Me.Controls("Text1" & I).Width = 6000 * ScrRate2
                End If
                '----------------------------------------------------------------------------
                If I > 10 And I <= 16 Then
                    ' These are the amount boxes, placed in a right-hand column. Each one copies
                    ' its top from the row six indexes earlier, so Label113 lines up with Label17.
                    ' This only works because those rows were positioned in earlier passes of the
                    ' same loop.
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Left = 6800 * ScrRate2
                    Me.Controls("Label1" & I).Height = 290 * ScrRate
                    Me.Controls("Label1" & I).Width = 600 * ScrRate2
                    Me.Controls("Label1" & I).Top = Me.Controls("Label1" & I - 6).Top
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = Me.Controls("Text1" & I - 6).Top
                    Me.Controls("Text1" & I).Left = 7410 * ScrRate2
                    Me.Controls("Text1" & I).Height = 290 * ScrRate
                    Me.Controls("Text1" & I).Width = 1800 * ScrRate2
                    '-----------------------------
                End If
                '----------------------------------------------------------------------------
                Label130.Visible = True
                ' Like Label129, this is placed on every pass, at 3900, just above the subtracted
                ' rows that start at 4200.
                Label130.Left = 1000 * ScrRate2
                Label130.Height = 300 * ScrRate
                Label130.Width = 8600 * ScrRate2
                Label130.Top = 3900 * ScrRate
                '----------------------------------------------------------------------------
                If I > 16 And I <= 22 Then
                    ' These are the name rows of the subtracted charges, with the same spacing as
                    ' the added block. For example, I=20 gives Label120 and Text120 at 4200 + 3 ×
                    ' 300 = 5100.
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Left = 0
                    Me.Controls("Label1" & I).Height = 290 * ScrRate
                    Me.Controls("Label1" & I).Width = 600 * ScrRate2
                    Me.Controls("Label1" & I).Top = 4200 * ScrRate + (I - 17) * 300 * ScrRate
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
                    Me.Controls("Text1" & I).Left = 610 * ScrRate2
                    Me.Controls("Text1" & I).Height = 290 * ScrRate
                    Me.Controls("Text1" & I).Width = 6000 * ScrRate2
                    '-----------------------------
                End If
                '----------------------------------------------------------------------------
                If I > 22 And I <= 28 Then
                    ' The amounts of the subtracted charges copy their tops from I-6, so Label123
                    ' lines up with Label117, in the same way as the added block.
                    Me.Controls("Label1" & I).Visible = True
                    Me.Controls("Label1" & I).Left = 6800 * ScrRate2
                    Me.Controls("Label1" & I).Height = 290 * ScrRate
                    Me.Controls("Label1" & I).Width = 600 * ScrRate2
                    Me.Controls("Label1" & I).Top = Me.Controls("Label1" & I - 6).Top
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Text1" & I).Top = Me.Controls("Text1" & I - 6).Top
                    Me.Controls("Text1" & I).Left = 7410 * ScrRate2
                    Me.Controls("Text1" & I).Height = 290 * ScrRate
                    Me.Controls("Text1" & I).Width = 1800 * ScrRate2
                    '-----------------------------
                End If
            Next I
            ' Text128 is the last amount box, so both buttons sit one row below the whole page,
            ' side by side, each 4800 units wide.
            CmdAray0.Visible = True
            CmdAray0.Top = Text128.Top + ScrRate * 280
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 4800
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            ' On page 1, CmdAray1 takes the caption for editing the shipping marks, while on the
            ' later pages the same button means "next page".
            CmdAray1.Visible = True '(B)增修嘜頭
            CmdAray1.Top = Text128.Top + ScrRate * 280
            CmdAray1.Height = ScrRate * 300
            CmdAray1.Width = ScrRate2 * 4800
            CmdAray1.Left = ScrRate2 * 4800
            CmdAray1.Text = "點這裏一下增修嘜頭側嘜"
            Text10.Focus()
        End If

        ' Page 2 holds the shipping marks, with ten main-mark lines and ten side-mark lines in
        ' Text129 to Text148.
        If OTEXPN = "2" Then
            CmdAray2.Visible = False
            Label10.Visible = True
            Label10.Top = ScrRate * 50
            Label10.Left = ScrRate2 * 50
            Label10.Height = ScrRate * 280
            Label10.Width = ScrRate2 * 1000
            Label10.Text = "正嘜共10行"
            Label11.Visible = True
            Label11.Top = ScrRate * 50
            Label11.Left = ScrRate2 * 4850
            Label11.Height = ScrRate * 280
            Label11.Width = ScrRate2 * 1000
            Label11.Text = "側嘜共10行"
            ' The boxes are named Text1 & (I + 29), so I=0 to 19 map to Text129 to Text148. The
            ' first ten go in the left column and the next ten go in the right column, each
            ' starting from the top again.
            For I = 0 To 19
                Me.Controls("Text1" & I + 29).Visible = True
                Me.Controls("Text1" & I + 29).Height = ScrRate * 280
                Me.Controls("Text1" & I + 29).Width = ScrRate2 * 2700
                ' Rows are 280 units apart with a 10-unit top margin. For example, I=12 gives
                ' Text141 at (12 - 10) × 280 + 10 = 570, with a left of 5850.
                If I < 10 Then
                    Me.Controls("Text1" & I + 29).Top = ScrRate * I * 280 + ScrRate * 10
                    Me.Controls("Text1" & I + 29).Left = ScrRate2 * 1050
                Else
                    Me.Controls("Text1" & I + 29).Top = ScrRate * (I - 10) * 280 + ScrRate * 10
                    Me.Controls("Text1" & I + 29).Left = ScrRate2 * 5850
                End If
            Next I
            ' Main-mark lines are capped at 30 characters, which limits each line at input time.
            Text129.MaxLength = 30 '正標 1
            Text130.MaxLength = 30 '正標 2
            Text131.MaxLength = 30 '正標 3
            Text132.MaxLength = 30 '正標 4
            Text133.MaxLength = 30 '正標 5
            Text134.MaxLength = 30 '正標 6
            Text135.MaxLength = 30 '正標 7
            Text136.MaxLength = 30 '正標 8
            Text137.MaxLength = 30 '正標 9
            Text138.MaxLength = 30 '正標 10
            ' Side-mark lines get a tighter cap of 20 characters.
            Text139.MaxLength = 20 '側標 1
            Text140.MaxLength = 20 '側標 2
            Text141.MaxLength = 20 '側標 3
            Text142.MaxLength = 20 '側標 4
            Text143.MaxLength = 20 '側標 5
            Text144.MaxLength = 20 '側標 6
            Text145.MaxLength = 20 '側標 7
            Text146.MaxLength = 20 '側標 8
            Text147.MaxLength = 20 '側標 9
            Text148.MaxLength = 20 '側標 10
            ' Page 2 has three buttons of 3200 units each (print, next, back), which fill the
            ' 9600-unit form width exactly.
            CmdAray0.Visible = True
            CmdAray0.Top = Text148.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 3200
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray1.Visible = True
            CmdAray1.Top = Text148.Top + ScrRate * 290
            CmdAray1.Height = ScrRate * 300
            CmdAray1.Width = ScrRate2 * 3200
            CmdAray1.Left = ScrRate2 * 3200
            CmdAray1.Text = "點這裏一下到下一頁"
            '----------------------------
            CmdAray2.Visible = True
            ' CmdAray2 is shown here, even though page 1 hid it, because pages 2 to 4 can go back.
            CmdAray2.Top = Text148.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"
            '----------------------------
            Text129.Focus()
        End If

        ' Page 3 holds the first 20 of 40 free-text lines to be printed on the PI.
        If OTEXPN = "3" Then
            Label114.Visible = True
            Label114.Top = ScrRate * 50
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290
            Label114.Width = ScrRate2 * 8000
            Label114.Text = "如需在P/I文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"
            ' I + 16 maps I=33 to 52 onto Text149 to Text168. Each row is 290 units high, starting
            ' at 350 to leave space for the Label114 heading. For example, I=40 gives Text156 at 7
            ' × 290 + 350 = 2380.
            For I = 33 To 52
                Me.Controls("Text1" & I + 16).Visible = True
                Me.Controls("Text1" & I + 16).Top = ScrRate * (I - 33) * 290 + ScrRate * 350
                Me.Controls("Text1" & I + 16).Left = ScrRate2 * 0
                Me.Controls("Text1" & I + 16).Height = ScrRate * 290
                Me.Controls("Text1" & I + 16).Width = ScrRate2 * 9590
            Next I
            ' Text168 is the last line on this page, so the three-button row goes directly beneath
            ' it.
            CmdAray0.Visible = True
            CmdAray0.Top = Text168.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 3200
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            CmdAray1.Visible = True
            CmdAray1.Top = Text168.Top + ScrRate * 290
            CmdAray1.Height = ScrRate * 300
            CmdAray1.Width = ScrRate2 * 3200
            CmdAray1.Left = ScrRate2 * 3200
            CmdAray1.Text = "點這裏一下到下一頁"
            '----------------------------
            CmdAray2.Visible = True
            CmdAray2.Top = Text168.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"
            '----------------------------
            Text149.Focus()
        End If
        If OTEXPN = "4" Then
            Label115.Visible = True
            Label115.Top = ScrRate * 50
            Label115.Left = ScrRate2 * 0
            Label115.Height = ScrRate * 290
            Label115.Width = ScrRate2 * 8000
            Label115.Text = "如需在P/I文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"
            ' I + 16 maps I=53 to 72 onto Text169 to Text188. For example, I=60 gives Text176 at 7
            ' × 290 + 350 = 2380, the same height as its partner line on page 3.
            For I = 53 To 72
                Me.Controls("Text1" & I + 16).Visible = True
                Me.Controls("Text1" & I + 16).Top = ScrRate * (I - 53) * 290 + ScrRate * 350
                Me.Controls("Text1" & I + 16).Left = ScrRate2 * 0
                Me.Controls("Text1" & I + 16).Height = ScrRate * 290
                Me.Controls("Text1" & I + 16).Width = ScrRate2 * 9590
            Next I
            ' As the last page, it shows only print and back, so the two buttons are widened to
            ' 4800 units to fill the row.
            CmdAray0.Visible = True
            CmdAray0.Top = Text188.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 4800
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"
            '----------------------------
            CmdAray2.Visible = True
            CmdAray2.Top = Text188.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 4800
            CmdAray2.Left = ScrRate2 * 4800
            CmdAray2.Text = "點這裏一下回上一頁"
            '----------------------------
            Text169.Focus()
        End If
        '----------------------------
    End Sub
    '----------------------------
End Class
