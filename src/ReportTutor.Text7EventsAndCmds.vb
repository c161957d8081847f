' Runs two in-form panels that temporarily replace the grid of fields Text122–Text143 (shown as
' Text822–Text839 in tutor status Y or X): a carton volume calculator and a currency change
' prompt. Cmd119 hides the grid, lays out seven prompts with input boxes Text70–Text76, sets
' ScreenTurns to "1" so the shared KeyDown handler can move focus among them by the index T1 that
' the click handlers keep, and shows Cmd118 and Cmd117. Cmd118 checks the dimensions, writes the
' results into Text115, Text116 and Text117 and brings the grid back. Cmd117 brings it back
' without computing. Cmd20 hides the same grid to show the currency box Text710, button Cmd22 and
' an explanation, and in tutor mode moves the mouse onto Cmd22 and starts Timer1.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label21 to Label26 are set directly here and also looked up by the composed name "Label2"
    ''' plus an index in the loops, so renaming one breaks the Controls.Item lookups, which give
    ''' Nothing for an unknown name and then fail on the property access.
    ''' </summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label126 is the vertical anchor for the calculator rows, and its Top is still read after the
    ''' grid loop has hidden it, because it is also reached there as "Label1" &amp; 26.
    ''' </summary>
    Friend WithEvents Label126 As System.Windows.Forms.Label

    ''' <summary>
    ''' Opens the volume calculator. The grid loop and the layout loop must both run before Cmd118
    ''' or Cmd117 is used, since those handlers reverse exactly these visibility changes.
    ''' </summary>
    Private Sub Cmd119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd119.Click
        Dim M As Integer
        ' Turns on arrow and Enter navigation in the KeyDown handler, which ignores keys unless
        ' this is "1".
        ScreenTurns = "1"
        ' Indexes 22 to 43 build the names Text122–Text143 and Label122–Label143, and every one of
        ' these must exist on the form.
        For M = 22 To 43
            Me.Controls.Item("Text1" & M).Visible = False
            Me.Controls.Item("Label1" & M).Visible = False
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                Timer1.Enabled = False
                ' Only indexes 22 to 39 have a Text8 counterpart, so Text840 and above are never
                ' touched.
                If Not (M > 39) Then Me.Controls.Item("Text8" & M).Visible = False
            End If
        Next M

        Cmd119.Visible = False

        For M = 0 To 6
            Me.Controls.Item("Label2" & M).Visible = True
            Me.Controls.Item("Label2" & M).ForeColor = Color.Blue
            ' Rows are stacked 300 units times ScrRate apart, so with ScrRate at 0.05, row 3 sits
            ' 45 pixels below Label126.
            Me.Controls.Item("Label2" & M).Top = Label126.Top + ScrRate * M * 300
            Me.Controls.Item("Label2" & M).Left = Me.Left + ScrRate2 * 5000
            Me.Controls.Item("Label2" & M).Width = ScrRate2 * 2500
            Me.Controls.Item("Label2" & M).Height = ScrRate * 300
            Me.Controls.Item("Text7" & M).Visible = True
            Me.Controls.Item("Text7" & M).Top = Label126.Top + ScrRate * M * 300
            ' The box starts 2500 times ScrRate2 right of its label, the same as the label's
            ' width, so it sits directly beside the label.
            Me.Controls.Item("Text7" & M).Left = Me.Controls.Item("Label2" & M).Left + ScrRate2 * 2500
            Me.Controls.Item("Text7" & M).Height = ScrRate * 300
            Me.Controls.Item("Text7" & M).Width = ScrRate2 * 1000
        Next M

        Label20.Text = "請輸入長度"
        Label21.Text = "請輸入寬度"
        Label22.Text = "請輸入高度"
        Label23.Text = "長寬高是 1. CM  2. INCH"
        Label24.Text = "是 1. 一箱的 2. 1 PC 的"
        Label25.Text = "一箱的請輸入一箱數量"
        Label26.Text = "換算成 1. CFT 2. CBM "

        ' The length limits match the expected input: free digits for the three dimensions, one
        ' choice digit for each option, up to five digits for the carton quantity.
        Text70.MaxLength = 8
        Text71.MaxLength = 8
        Text72.MaxLength = 8
        Text73.MaxLength = 1
        Text74.MaxLength = 1
        Text75.MaxLength = 5
        Text76.MaxLength = 1

        Cmd118.Visible = True
        ' Label26 is the last row, so the save button goes one 400-unit step below it and Cmd117
        ' goes a further step down.
        Cmd118.Top = Label26.Top + ScrRate * 400
        Cmd118.Left = Label26.Left
        Cmd118.Height = ScrRate * 400
        Cmd118.Width = ScrRate2 * 3500
        Cmd118.Text = "輸入完成後請點此按鈕存檔"

        Cmd117.Visible = True
        Cmd117.Top = Label26.Top + ScrRate * 800
        Cmd117.Left = Label26.Left
        Cmd117.Height = ScrRate * 400
        Cmd117.Width = ScrRate2 * 3500
        Cmd117.Text = "不要做任何變動者請點此按鈕"
    End Sub
    '.......................................................
    '....               不要更動                       ....
    '.......................................................
    Private Sub Cmd117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd117.Click
        Dim M As Integer
        '.......................................................
        '....此為不儲存更新, 訂單資料                       ....
        '.......................................................
        Cmd117.Visible = False

        For M = 0 To 6
            Me.Controls.Item("Label2" & M).Visible = False
            Me.Controls.Item("Text7" & M).Visible = False
        Next M

        Cmd118.Visible = False

        ' In tutor status Y or X the editable Text122–Text139 stay hidden and Text822–Text839 are
        ' shown in their place, while Text140–Text143 become visible in every status.
        For M = 22 To 43
            Me.Controls.Item("Text1" & M).Visible = True
            Me.Controls.Item("Label1" & M).Visible = True
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If Not (M > 39) Then
                    Me.Controls.Item("Text1" & M).Visible = False
                    Me.Controls.Item("Text8" & M).Visible = True
                End If
            End If
        Next M

        Cmd119.Visible = True
        ' Focus goes back to Text10, which is also where the Up key leads from the first
        ' calculator field.
        Text10.Focus()
        Timer1.Enabled = False
    End Sub

    '.......................................................
    '....               計算材積                         ....
    '.......................................................
    Private Sub Cmd118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd118.Click
        ' Computes the carton volume from Text70–Text76 and writes the total volume to Text117,
        ' the quantity to Text116 and the per-piece volume to Text115.
        Dim M As Integer

        '.......................................................
        '....長寬高是 1. CM  2. INCH[--TEXT73--]            ....
        '....是 1. 一箱的 2. 1 PC 的[--TEXT74--]            ....
        '....一箱的請輸入一箱數量[--TEXT75--]               ....
        '....換算成 1. CFT 2. CBM [--TEXT76--]              ....
        '.......................................................
        '....長度或寬度或高度沒填, 請填上再來 !!!          ....
        '.......................................................
        If IsNumeric(Text70.Text) = False OrElse IsNumeric(Text71.Text) = False OrElse IsNumeric(Text72.Text) = False OrElse Text70.Text = 0 OrElse Text71.Text = 0 OrElse Text72.Text = 0 Then
            MsgBox("長度或寬度或高度沒填, 請填上再來 !!!")
            ' The failure path reverses the panel the same way Cmd117 does, so nothing is written
            ' to Text115–Text117.
            For M = 0 To 6
                Me.Controls.Item("Label2" & M).Visible = False
                Me.Controls.Item("Text7" & M).Visible = False
            Next M

            Cmd117.Visible = False
            Cmd118.Visible = False

            For M = 22 To 43
                Me.Controls.Item("Text1" & M).Visible = True
                Me.Controls.Item("Label1" & M).Visible = True
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                    If Not (M > 39) Then
                        Me.Controls.Item("Text1" & M).Visible = False
                        Me.Controls.Item("Text8" & M).Visible = True
                    End If
                    ' Here Timer1 is switched off only in tutor status Y or X, while Cmd117
                    ' switches it off in every case.
                    Timer1.Enabled = False
                End If
            Next M
            Cmd119.Visible = True

            Text10.Focus()
            Exit Sub
        End If

        '.......................................................
        '....長寬高是 1. CM  2. INCH[--TEXT73--]            ....
        '.......................................................
        If Trim(Text73.Text) = "" Then Text73.Text = "1"

        '.......................................................
        '....一箱的請輸入一箱數量[--TEXT75--]               ....
        '.......................................................
        If Trim(Text75.Text) = "" OrElse Not IsNumeric(Text75.Text) OrElse CDbl(Text75.Text) = 0 Then Text75.Text = "1"

        '.......................................................
        '....換算成 1. CFT 2. CBM [--TEXT76--]              ....
        '.......................................................
        If Trim(Text76.Text) = "" Then Text76.Text = "1"
        '.......................................................
        '....LWH = LENGTH * WIDTH * HEIGHT                  ....
        '.......................................................
        ExpTableStru.LWH = Text70.Text * Text71.Text * Text72.Text

        '.......................................................
        '....若為盒則 :                                     ....
        '.......................................................
        Text116.Text = Text75.Text

        '.......................................................
        '....單位為 CM                                      ....
        '.......................................................
        If Text73.Text = "1" Then
            '.......................................................
            '....單位為 CM, 體積為 CFT                         ....
            '.......................................................
            If Text76.Text = "1" Then
                ' "###0.##" keeps at most two decimals, so 12.345 shows as 12.35, and the
                ' per-piece value is then divided from this rounded text rather than from the raw
                ' product.
                Text117.Text = Format(ExpTableStru.LWH * ExpTableStru.CmtoCbm * ExpTableStru.CbmToCftRate, "###0.##")
                ' With a carton volume of 2.12 and a quantity of 10, this gives 0.21.
                Text115.Text = Format(Text117.Text / Text75.Text, "###0.##")
            Else
                '.......................................................
                '....單位為 CM, 體積為 CBM                         ....
                '.......................................................
                Text117.Text = Format(ExpTableStru.LWH * ExpTableStru.CmtoCbm, "#0.####")

                '.......................................................
                '....體積為一箱則除以 QUANTITY                     ....
                '.......................................................
                Text115.Text = Format(Text117.Text / Text75.Text, "#0.####")
            End If
        Else
            '.......................................................
            '....單位為 INCH, 體積為 CFT, RATE 為 INCHtoCFT    ....
            '.......................................................
            If Text76.Text = "1" Then
                ' Inch input goes straight to CFT through CInToCft, and the CBM branch below
                ' converts further through CftToCbmRate.
                Text117.Text = Format(ExpTableStru.LWH * ExpTableStru.CInToCft, "###0.##")
                Text115.Text = Format(Text117.Text / Text75.Text, "###0.##")
            Else
                '.......................................................
                '....單位為 INCH, 體積為 CBM                       ....
                '.......................................................
                Text117.Text = Format(ExpTableStru.LWH * ExpTableStru.CInToCft * ExpTableStru.CftToCbmRate, "#0.####")
                Text115.Text = Format(Text117.Text / Text75.Text, "#0.####")
            End If
        End If
        ' For a per-piece entry the branches above have already divided by the quantity, so the
        ' undivided figure is moved to Text115 and Text117 is multiplied back up. With 0.5 CBM and
        ' a quantity of 4, Text115 becomes 0.5 and Text117 becomes 2, keeping the precision of the
        ' chosen unit.
        If Trim(Text74.Text) = "2" Then
            Text115.Text = Text117.Text
            Text117.Text = Format(Text117.Text * Text75.Text, If(Text76.Text = "1", "###0.##", "#0.####"))
        End If
        ' The restore below matches Cmd117's, with Cmd119 shown again so the calculator can be
        ' reopened.
        Cmd117.Visible = False
        Cmd118.Visible = False
        '.......................................................
        '....回復原來欄位                                   ....
        '.......................................................
        For M = 0 To 6
            Me.Controls.Item("Label2" & M).Visible = False
            Me.Controls.Item("Text7" & M).Visible = False
        Next M

        For M = 22 To 43
            Me.Controls.Item("Text1" & M).Visible = True
            Me.Controls.Item("Label1" & M).Visible = True
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If Not (M > 39) Then
                    Me.Controls.Item("Text1" & M).Visible = False
                    Me.Controls.Item("Text8" & M).Visible = True
                End If
                Timer1.Enabled = False
            End If
        Next M
        Cmd119.Visible = True

        Text10.Focus()
    End Sub
    '......................................................
    '....                  UP & DOWN K                       ....
    '......................................................
    Private Sub Text70_Click(sender As Object, e As EventArgs) Handles Text70.Click
        ' The click handlers record the index of the clicked box, 0 for Text70 up to 6 for Text76,
        ' so the key handler knows where focus starts.
        T1 = 0
    End Sub

    Private Sub Text71_Click(sender As Object, e As EventArgs) Handles Text71.Click
        T1 = 1
    End Sub

    Private Sub Text72_Click(sender As Object, e As EventArgs) Handles Text72.Click
        T1 = 2
    End Sub

    Private Sub Text73_Click(sender As Object, e As EventArgs) Handles Text73.Click
        T1 = 3
    End Sub

    Private Sub Text74_Click(sender As Object, e As EventArgs) Handles Text74.Click
        T1 = 4
    End Sub

    Private Sub Text75_Click(sender As Object, e As EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

    Private Sub Text76_Click(sender As Object, e As EventArgs) Handles Text76.Click
        T1 = 6
    End Sub

    ''' <summary>
    ''' One handler serves all seven boxes. It relies on T1 matching the box that has focus, which
    ''' holds only while focus moves by click or through this handler.
    ''' </summary>
    Private Sub Text70_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text70.KeyDown,
        Text71.KeyDown, Text72.KeyDown, Text73.KeyDown, Text74.KeyDown, Text75.KeyDown, Text76.KeyDown

        '......................................................
        '....                  按上下鍵                    ....
        '......................................................
        T1 = T1
        If ScreenTurns = "1" Then
            If e.KeyCode = Keys.Up Then
                If ScreenTurns = "1" Then
                    If T1 > 0 Then
                        ' Up from index 0 leaves the panel for Text10 and resets T1 to 0.
                        Me.Controls.Item("Text7" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If ScreenTurns = "1" Then
                    If T1 < 6 Then
                        Me.Controls.Item("Text7" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        ' Down at the last box keeps focus on Text76 instead of wrapping.
                        Text76.Focus()
                        T1 = 6
                    End If
                End If
            End If
            '......................................................
            '....                   按 ENTER 鍵                ....
            '......................................................
            If e.KeyCode = Keys.Enter Then
                If ScreenTurns = "1" Then
                    If T1 < 6 Then
                        Me.Controls.Item("Text7" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 6 Then
                            ' Enter at the last box wraps to Text70, unlike Down, so repeated
                            ' Enter cycles through the seven entries.
                            Text70.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the grid area to the currency change prompt, hiding the same controls as Cmd119.
    ''' </summary>
    Private Sub Cmd20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd20.Click
        Dim M As Integer
        '........................................................
        '....卸除原有的 CONTROL                              ....
        '........................................................
        For M = 22 To 43
            Me.Controls.Item("Text1" & M).Visible = False
            Me.Controls.Item("Label1" & M).Visible = False
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If Not (M > 39) Then Me.Controls.Item("Text8" & M).Visible = False
                Timer1.Enabled = False
            End If
        Next M

        '......................................................
        '....要改成那一種幣別 !!!                           ....
        '......................................................
        Label20.Visible = True
        Label20.Top = ScrRate * 1200
        Label20.Left = Me.Left + ScrRate2 * 5200
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 1500
        Label20.Text = "要改成那一種幣別 !!!"
        '........................................................
        '....匯入 STRUCTURE                                  ....
        '........................................................
        Text710.Visible = True
        Text710.Top = Label20.Top
        Text710.Left = Label20.Left + Label20.Width
        Text710.Height = Label20.Height
        Text710.Width = ScrRate2 * 800
        Text710.Text = ExpTableStru.PiQtMfaDlr
        '........................................................
        '....                      命令按紐                ....
        '........................................................
        Cmd22.Visible = True
        Cmd22.Top = Label20.Top + ScrRate * 600
        Cmd22.Left = Label20.Left
        Cmd22.Height = ScrRate * 400
        Cmd22.Width = ScrRate2 * 3000
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then Cmd22.ForeColor = Color.Red
        Cmd22.Text = "改好幣別後請點此按紐"
        LblExp17.Visible = True
        LblExp17.BorderStyle = BorderStyle.FixedSingle
        LblExp17.BackColor = Color.White
        LblExp17.ForeColor = Color.Blue
        ' The explanation box is placed 100 units times ScrRate below the bottom edge of Cmd22.
        LblExp17.Top = Cmd22.Top + Cmd22.Height + ScrRate * 100
        LblExp17.Left = ScrRate2 * 4800
        LblExp17.Height = ScrRate * 1000
        LblExp17.Width = ScrRate2 * 4500
        LblExp17.Text = "一張訂單會有不同的供應廠商[工廠], 這些工廠間可能報給你的" & vbCrLf &
            "價錢可能不是依照本地的貨幣, 有的是 NT$, 有的是 US$, RMB " & vbCrLf &
            "...等.  " & vbCrLf &
            "這樣就牽涉到報價貨幣與本地貨幣的兌換率了. 本系統設有多幣" & vbCrLf &
            "別的系統, 如果你外銷有向國外工廠買產品, 就會經常要去調整" & vbCrLf &
            "匯率了. 本系統會依據你設定的貨幣跟匯率轉換. 這樣利潤分析" & vbCrLf &
            "才會準確. 後續的統計也才有所依據 !"

        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' The mouse guidance runs only for these two Para values, and only in tutor status Y
            ' or X.
            If Para = "ODAD" Or Para = "QTAD" Then
                CmdNextStep.Visible = False
                ' The target is 20 and 10 pixels inside Cmd22's top-left corner in form
                ' coordinates, and PointToScreen turns it into desktop pixels.
                ExpBrarorexA.pt01 = New Point(Cmd22.Left + 20, Cmd22.Top + 10)
                ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
                ExpBrarorexA.Screen1 = SystemInformation.VirtualScreen
                ' Absolute mouse_event coordinates run from 0 to 65535 across the virtual desktop, so the
                ' pixel position is scaled to that range; X = 960 on a single 1920-pixel-wide screen
                ' gives about 32767.
                ExpBrarorexA.x1 = CInt((ExpBrarorexA.pts1.X - ExpBrarorexA.Screen1.Left) * 65535) / ExpBrarorexA.Screen1.Width
                ExpBrarorexA.y1 = CInt((ExpBrarorexA.pts1.Y - ExpBrarorexA.Screen1.Top) * 65535) / ExpBrarorexA.Screen1.Height
                ' MOUSEEVENTF_MOVE Or MOUSEEVENTF_ABSOLUTE Or MOUSEEVENTF_VIRTUALDESK
                ExpBrarorexA.mouse_event(&HC001,
                ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)
                ' These values are set before Timer1 is started, so they are already in place at
                ' its first tick, which comes 200 ms later.
                ExpBrarorexA.FlashObj2 = "CMD22"
                TextFlash.Text = "0"
                ExpBrarorexA.FlashSec = 20
                Timer1.Interval = 200
                Timer1.Enabled = True
                Timer1.Start()
            End If
        End If
    End Sub
End Class
