' Arranges the ExpPiQtP form into one of four input pages for the extra text printed on a P/I
' document, and the string OTEXPN picks the page. PiQtRcdChk first calls ControlHide and sizes the
' form to a 9600 by 7200 design area. It then shows and positions only the labels, text boxes and
' CmdAray buttons of the chosen page and moves focus to that page's first box. Page 1 holds terms,
' notes and six added and six deducted amounts, page 2 holds ten main-mark and ten side-mark
' lines, and pages 3 and 4 hold twenty 75-character note lines each. Controls are found by built
' names such as "Text1" & index, so the numbering of the form's controls is part of the layout.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Public Sub PiQtRcdChk()

        ' ControlHide runs before any page is laid out, and each branch below then sets Visible =
        ' True only on the controls of its own page.
        ControlHide()
        ' All coordinates are in a 9600 wide by 7200 high design grid: ScrRate scales vertical
        ' values (Top, Height) and ScrRate2 scales horizontal ones (Left, Width), so if either is
        ' zero every size below is zero.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' The four OTEXPN tests are separate If blocks, but a string equals at most one of "1" to
        ' "4", so at most one page is built; any other value leaves only the resized form.
        If OTEXPN = "1" Then
            ' When PRTFORM is "XXXPIPRT", page 1 is not arranged here at all; only the Else part
            ' lays it out.
            If ExpTableStru.PRTFORM = "XXXPIPRT" Then
            Else
                ' Page 1 is the first page, so only CmdAray0 and CmdAray1 are shown as its
                ' buttons.
                CmdDo.Visible = False
                CmdEnd.Visible = False
                CmdAray2.Visible = False
                Label10.Text = "交貨期間:"
                Label11.Text = "付款條件:"
                Label12.Text = "包裝方式:"
                Label13.Text = "附註 1 行:"
                Label14.Text = "附註 2 行:"

                ' Headings over the two amount blocks: six rows added after the P/I total and six
                ' rows deducted from it.
                Label129.Text = "如果要在 PI 總金額後面增加某種金額者, 請輸在下面這六行 !"
                Label130.Text = "如果要在 PI 總金額後面減掉某種金額者, 請輸在下面這六行 !"

                ' Each row pairs an item-name label with an amount label: Label15-Label110 pair
                ' with Label111-Label116 for additions, and Label117-Label122 pair with
                ' Label123-Label128 for deductions.
                Label15.Text = "名目:" : Label111.Text = "金額:"
                Label16.Text = "名目:" : Label112.Text = "金額:"
                Label17.Text = "名目:" : Label113.Text = "金額:"
                Label18.Text = "名目:" : Label114.Text = "金額:"
                Label19.Text = "名目:" : Label115.Text = "金額:"
                Label110.Text = "名目:" : Label116.Text = "金額:"

                Label117.Text = "名目:" : Label123.Text = "金額:"
                Label118.Text = "名目:" : Label124.Text = "金額:"
                Label119.Text = "名目:" : Label125.Text = "金額:"
                Label120.Text = "名目:" : Label126.Text = "金額:"
                Label121.Text = "名目:" : Label127.Text = "金額:"
                Label122.Text = "名目:" : Label128.Text = "金額:"

                Dim ICounter As Integer
                ' "Label1" & ICounter gives Label10 for 0 and Label128 for 28, with the matching
                ' Text1xx box; 0-4 are full-width rows, 5-10 and 11-16 the left and right addition
                ' columns, 17-22 and 23-28 the deduction columns. Each name must be a direct child
                ' of the form, or Controls returns Nothing and the property access throws.
                For ICounter = 0 To 28
                    If ICounter <= 4 Then
                        Me.Controls("Label1" & CStr(ICounter)).Visible = True
                        ' Rows step 300 units with 290-unit controls, leaving a 10-unit gap; row 4
                        ' sits at 100 + 4*300 = 1300.
                        Me.Controls("Label1" & CStr(ICounter)).Top = ScrRate * 100 + ICounter * 300 * ScrRate
                        Me.Controls("Label1" & CStr(ICounter)).Left = 0
                        Me.Controls("Label1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Label1" & CStr(ICounter)).Width = ScrRate2 * 980
                        Me.Controls("Text1" & CStr(ICounter)).Visible = True
                        Me.Controls("Text1" & CStr(ICounter)).Top = ScrRate * 100 + ICounter * 300 * ScrRate
                        Me.Controls("Text1" & CStr(ICounter)).Left = ScrRate2 * 990
                        Me.Controls("Text1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Text1" & CStr(ICounter)).Width = ScrRate2 * 8600
                    End If

                    ' Label129 at 1700 falls between the last full-width row (1300 to 1590) and
                    ' the first addition row at 2000; setting it on every pass gives the same
                    ' result as setting it once.
                    Label129.Visible = True
                    Label129.Left = ScrRate2 * 1000
                    Label129.Height = ScrRate * 300
                    Label129.Width = ScrRate2 * 8600
                    Label129.Top = ScrRate * 1700

                    If ICounter > 4 And ICounter <= 10 Then
                        Me.Controls("Label1" & CStr(ICounter)).Visible = True
                        Me.Controls("Label1" & CStr(ICounter)).Left = 0
                        Me.Controls("Label1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Label1" & CStr(ICounter)).Width = ScrRate2 * 600
                        ' ICounter 5 lands at 2000 and ICounter 10 at 2000 + 5*300 = 3500.
                        Me.Controls("Label1" & CStr(ICounter)).Top = ScrRate * 2000 + (ICounter - 5) * 300 * ScrRate
                        Me.Controls("Text1" & CStr(ICounter)).Visible = True
                        Me.Controls("Text1" & CStr(ICounter)).Top = Me.Controls("Label1" & CStr(ICounter)).Top
                        Me.Controls("Text1" & CStr(ICounter)).Left = ScrRate2 * 610
                        Me.Controls("Text1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Text1" & CStr(ICounter)).Width = ScrRate2 * 6000
                    End If
                    If ICounter > 10 And ICounter <= 16 Then
                        Me.Controls("Label1" & CStr(ICounter)).Visible = True
                        Me.Controls("Label1" & CStr(ICounter)).Left = ScrRate2 * 6800
                        Me.Controls("Label1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Label1" & CStr(ICounter)).Width = ScrRate2 * 600
                        ' Right-column rows copy the Top of the control six indices back, so
                        ' Label112 lines up with Label16 at 2300; this works because the loop
                        ' places lower indices first.
                        Me.Controls("Label1" & CStr(ICounter)).Top = Me.Controls("Label1" & CStr(ICounter - 6)).Top
                        Me.Controls("Text1" & CStr(ICounter)).Visible = True
                        Me.Controls("Text1" & CStr(ICounter)).Top = Me.Controls("Text1" & CStr(ICounter - 6)).Top
                        Me.Controls("Text1" & CStr(ICounter)).Left = ScrRate2 * 7410
                        Me.Controls("Text1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Text1" & CStr(ICounter)).Width = ScrRate2 * 1800
                    End If

                    ' Label130 at 3900 sits after the additions end (3500 + 290 = 3790) and before
                    ' the deductions start at 4200.
                    Label130.Visible = True
                    Label130.Left = ScrRate2 * 1000
                    Label130.Height = ScrRate * 300
                    Label130.Width = ScrRate2 * 8600
                    Label130.Top = ScrRate * 3900

                    If ICounter > 16 And ICounter <= 22 Then
                        Me.Controls("Label1" & CStr(ICounter)).Visible = True
                        Me.Controls("Label1" & CStr(ICounter)).Left = 0
                        Me.Controls("Label1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Label1" & CStr(ICounter)).Width = ScrRate2 * 600
                        ' ICounter 17 lands at 4200 and ICounter 22 at 4200 + 5*300 = 5700.
                        Me.Controls("Label1" & CStr(ICounter)).Top = ScrRate * 4200 + (ICounter - 17) * 300 * ScrRate
                        Me.Controls("Text1" & CStr(ICounter)).Visible = True
                        Me.Controls("Text1" & CStr(ICounter)).Top = Me.Controls("Label1" & CStr(ICounter)).Top
                        Me.Controls("Text1" & CStr(ICounter)).Left = ScrRate2 * 610
                        Me.Controls("Text1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Text1" & CStr(ICounter)).Width = ScrRate2 * 6000
                    End If
                    If ICounter > 22 And ICounter <= 28 Then
                        Me.Controls("Label1" & CStr(ICounter)).Visible = True
                        Me.Controls("Label1" & CStr(ICounter)).Left = ScrRate2 * 6800
                        Me.Controls("Label1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Label1" & CStr(ICounter)).Width = ScrRate2 * 600
                        ' Same six-back alignment as the addition column, so Text128 ends at 5700,
                        ' level with Text122.
                        Me.Controls("Label1" & CStr(ICounter)).Top = Me.Controls("Label1" & CStr(ICounter - 6)).Top
                        Me.Controls("Text1" & CStr(ICounter)).Visible = True
                        Me.Controls("Text1" & CStr(ICounter)).Top = Me.Controls("Text1" & CStr(ICounter - 6)).Top
                        Me.Controls("Text1" & CStr(ICounter)).Left = ScrRate2 * 7410
                        Me.Controls("Text1" & CStr(ICounter)).Height = ScrRate * 290
                        Me.Controls("Text1" & CStr(ICounter)).Width = ScrRate2 * 1800
                    End If
                Next ICounter

                ' Two half-width buttons sit side by side just under Text128 at 5700 + 280 = 5980:
                ' one starts printing, the other opens the shipping-mark and side-mark pages.
                CmdAray0.Visible = True
                CmdAray0.Top = Text128.Top + ScrRate * 280
                CmdAray0.Height = ScrRate * 300
                CmdAray0.Width = ScrRate2 * 4800
                CmdAray0.Left = ScrRate2 * 0
                CmdAray0.Text = "點這裏一下開始印表"

                CmdAray1.Visible = True
                CmdAray1.Top = Text128.Top + ScrRate * 280
                CmdAray1.Height = ScrRate * 300
                CmdAray1.Width = ScrRate2 * 4800
                CmdAray1.Left = ScrRate2 * 4800
                CmdAray1.Text = "點這裏一下增修嘜頭側嘜"

                ' The cursor starts in the delivery-period box.
                Text10.Focus()

            End If
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ReportTurn = 3 Then
                End If
            End If
        End If

        ' Page 2 holds the shipping marks.
        If OTEXPN = "2" Then

            ' CmdAray2 is shown again further down with a previous-page caption.
            CmdAray2.Visible = False

            Label10.Visible = True : Label10.Top = ScrRate * 50 : Label10.Left = ScrRate2 * 50
            ' Captions read "main marks, 10 lines" and "side marks, 10 lines", both at Top 50
            ' above their columns.
            Label10.Height = ScrRate * 280 : Label10.Width = ScrRate2 * 1000 : Label10.Text = "正嘜共10行"
            Label11.Visible = True : Label11.Top = ScrRate * 50 : Label11.Left = ScrRate2 * 4850
            Label11.Height = ScrRate * 280 : Label11.Width = ScrRate2 * 1000 : Label11.Text = "側嘜共10行"

            Dim ICounter As Integer
            ' ICounter + 29 maps 0-19 onto Text129-Text148; 0-9 form the main-mark column at Left
            ' 1050 and 10-19 the side-mark column at 5850, both starting at Top 10 and stepping
            ' 280, so Text139 sits level with Text129.
            For ICounter = 0 To 19
                Me.Controls("Text1" & CStr(ICounter + 29)).Visible = True
                Me.Controls("Text1" & CStr(ICounter + 29)).Height = ScrRate * 280
                Me.Controls("Text1" & CStr(ICounter + 29)).Width = ScrRate2 * 2700
                If ICounter < 10 Then
                    Me.Controls("Text1" & CStr(ICounter + 29)).Top = ScrRate * ICounter * 280 + ScrRate * 10
                    Me.Controls("Text1" & CStr(ICounter + 29)).Left = ScrRate2 * 1050
                Else
                    Me.Controls("Text1" & CStr(ICounter + 29)).Top = ScrRate * (ICounter - 10) * 280 + ScrRate * 10
                    Me.Controls("Text1" & CStr(ICounter + 29)).Left = ScrRate2 * 5850
                End If
            Next ICounter

            Text129.MaxLength = 30 : Text130.MaxLength = 30 : Text131.MaxLength = 30 : Text132.MaxLength = 30 : Text133.MaxLength = 30
            Text134.MaxLength = 30 : Text135.MaxLength = 30 : Text136.MaxLength = 30 : Text137.MaxLength = 30 : Text138.MaxLength = 30
            Text139.MaxLength = 20 : Text140.MaxLength = 20 : Text141.MaxLength = 20 : Text142.MaxLength = 20 : Text143.MaxLength = 20
            Text144.MaxLength = 20 : Text145.MaxLength = 20 : Text146.MaxLength = 20 : Text147.MaxLength = 20 : Text148.MaxLength = 20

            ' Three 3200-wide buttons fill the 9600 width under Text148 (Top 10 + 9*280 = 2530, so
            ' the buttons are at 2820): print, next page and previous page.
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

            CmdAray2.Visible = True
            CmdAray2.Top = Text148.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"

            Text129.Focus()

        End If

        If OTEXPN = "3" Then

            ' Label114 also serves as an amount caption on page 1; here it becomes the page
            ' heading.
            Label114.Visible = True
            Label114.Top = ScrRate * 50
            Label114.Left = ScrRate2 * 0
            Label114.Height = ScrRate * 290 : Label114.Width = ScrRate2 * 8000
            Label114.Text = "如需在P/I文件上標示規定的文字, 可於此輸入 ! 1-20 [共40行] !"

            Dim ICounter As Integer
            ' ICounter + 16 maps 33-52 onto Text149-Text168; rows start at 350 below the heading
            ' and step 290, so Text168 sits at 350 + 19*290 = 5860.
            For ICounter = 33 To 52
                Me.Controls("Text1" & CStr(ICounter + 16)).Visible = True
                Me.Controls("Text1" & CStr(ICounter + 16)).Top = ScrRate * (ICounter - 33) * 290 + ScrRate * 350
                Me.Controls("Text1" & CStr(ICounter + 16)).Left = ScrRate2 * 0
                Me.Controls("Text1" & CStr(ICounter + 16)).Height = ScrRate * 290
                Me.Controls("Text1" & CStr(ICounter + 16)).Width = ScrRate2 * 9590
            Next ICounter

            ' Each note line takes at most 75 characters.
            Text149.MaxLength = 75 : Text150.MaxLength = 75 : Text151.MaxLength = 75 : Text152.MaxLength = 75 : Text153.MaxLength = 75
            Text154.MaxLength = 75 : Text155.MaxLength = 75 : Text156.MaxLength = 75 : Text157.MaxLength = 75 : Text158.MaxLength = 75
            Text159.MaxLength = 75 : Text160.MaxLength = 75 : Text161.MaxLength = 75 : Text162.MaxLength = 75 : Text163.MaxLength = 75
            Text164.MaxLength = 75 : Text165.MaxLength = 75 : Text166.MaxLength = 75 : Text167.MaxLength = 75 : Text168.MaxLength = 75

            ' The same three-button row as page 2, placed under Text168 at 5860 + 290 = 6150.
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

            CmdAray2.Visible = True
            CmdAray2.Top = Text168.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 3200
            CmdAray2.Left = ScrRate2 * 6400
            CmdAray2.Text = "點這裏一下回上一頁"

            Text149.Focus()

        End If

        If OTEXPN = "4" Then

            Label115.Visible = True
            Label115.Top = ScrRate * 50
            Label115.Left = ScrRate2 * 0
            Label115.Height = ScrRate * 290 : Label115.Width = ScrRate2 * 8000
            ' Label115 becomes this page's heading in the same way Label114 does on page 3.
            Label115.Text = "如需在P/I文件上標示規定的文字, 可於此輸入 ! 21-40 行 !"

            Dim ICounter As Integer
            ' 53-72 map onto Text169-Text188 with the same geometry as page 3, so Text188 also
            ' sits at 5860.
            For ICounter = 53 To 72
                Me.Controls("Text1" & CStr(ICounter + 16)).Visible = True
                Me.Controls("Text1" & CStr(ICounter + 16)).Top = ScrRate * (ICounter - 53) * 290 + ScrRate * 350
                Me.Controls("Text1" & CStr(ICounter + 16)).Left = ScrRate2 * 0
                Me.Controls("Text1" & CStr(ICounter + 16)).Height = ScrRate * 290
                Me.Controls("Text1" & CStr(ICounter + 16)).Width = ScrRate2 * 9590
            Next ICounter

            Text169.MaxLength = 75 : Text170.MaxLength = 75 : Text171.MaxLength = 75 : Text172.MaxLength = 75 : Text173.MaxLength = 75
            Text174.MaxLength = 75 : Text175.MaxLength = 75 : Text176.MaxLength = 75 : Text177.MaxLength = 75 : Text178.MaxLength = 75
            Text179.MaxLength = 75 : Text180.MaxLength = 75 : Text181.MaxLength = 75 : Text182.MaxLength = 75 : Text183.MaxLength = 75
            Text184.MaxLength = 75 : Text185.MaxLength = 75 : Text186.MaxLength = 75 : Text187.MaxLength = 75 : Text188.MaxLength = 75

            ' Only print and previous-page buttons are placed here, each 4800 wide; CmdAray1 is
            ' not set on this page.
            CmdAray0.Visible = True
            CmdAray0.Top = Text188.Top + ScrRate * 290
            CmdAray0.Height = ScrRate * 300
            CmdAray0.Width = ScrRate2 * 4800
            CmdAray0.Left = ScrRate2 * 0
            CmdAray0.Text = "點這裏一下開始印表"

            CmdAray2.Visible = True
            CmdAray2.Top = Text188.Top + ScrRate * 290
            CmdAray2.Height = ScrRate * 300
            CmdAray2.Width = ScrRate2 * 4800
            CmdAray2.Left = ScrRate2 * 4800
            CmdAray2.Text = "點這裏一下回上一頁"

            Text169.Focus()

        End If

    End Sub

End Class
