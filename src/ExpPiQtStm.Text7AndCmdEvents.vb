' Lets the user enter carton dimensions to work out a volume, and switch the currency or volume
' unit of the current record, by changing which controls are shown on the form. Every flow follows
' the same pattern. A button hides the grid of Text122–Text143 and Label122–Label143 and lays out
' a small panel scaled by ScrRate (vertical) and ScrRate2 (horizontal). A confirm or cancel button
' then hides the panel, shows the grid again and returns focus to Text10. Controls are found by
' building their names, so renaming any control in a series breaks the lookups. Currency rates
' come from Rs100 through its DLR index, and the chosen currency, rate and volume unit are kept in
' PiQtMfaDlr, PiQtMfaRate and PiQtMFaMea.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label21 to Label26, together with Label20, caption the seven inputs Text70 to Text76 and are
    ''' found by name as "Label2" plus the row index 0 to 6.
    ''' </summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Label126 is in the range of the grid that gets hidden, yet its Top is still read as the
    ''' first row of the dimension panel, so moving it moves the whole panel.
    ''' </summary>
    Friend WithEvents Label126 As System.Windows.Forms.Label

    ''' <summary>
    ''' Opens the dimension panel; setting ScreenTurns to "1" is what enables the arrow and Enter
    ''' navigation in Text70_KeyDown.
    ''' </summary>
    Private Sub Cmd119_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd119.Click
        Dim T1 As Integer

        ScreenTurns = "1"
        ' T1 from 22 to 43 builds the names Text122..Text143 and Label122..Label143, the grid that
        ' the panel replaces; every closing path shows this same range again.
        For T1 = 22 To 43
            Controls("Text1" & T1).Visible = False
            Controls("Label1" & T1).Visible = False
        Next T1
        Cmd119.Visible = False
        ' Row T1 is placed 300·T1 scaled units below Label126, so row 3 sits 900 below it; each
        ' text box starts where its label ends, at 5000 + 2500 = 7500 scaled.
        For T1 = 0 To 6
            Controls("Label2" & T1).Visible = True
            Controls("Label2" & T1).ForeColor = Color.Blue
            Controls("Label2" & T1).Top = Label126.Top + ScrRate * T1 * 300
            Controls("Label2" & T1).Left = ScrRate2 * 5000
            Controls("Label2" & T1).Width = ScrRate2 * 2500
            Controls("Label2" & T1).Height = ScrRate * 300
            Controls("Text7" & T1).Visible = True
            Controls("Text7" & T1).Top = Label126.Top + ScrRate * T1 * 300
            Controls("Text7" & T1).Left = Controls("Label2" & T1).Left + ScrRate2 * 2500
            Controls("Text7" & T1).Height = ScrRate * 300
            Controls("Text7" & T1).Width = ScrRate2 * 1000
        Next T1
        Label20.Text = "請輸入長度"
        Label21.Text = "請輸入寬度"
        Label22.Text = "請輸入高度"
        Label23.Text = "長寬高是 1. CM  2. INCH"
        Label24.Text = "是 1. 一箱的 2. 1 PC 的"
        Label25.Text = "一箱的請輸入一箱數量"
        Label26.Text = "換算成 1. CFT 2. CBM "
        ' Each dimension is capped at eight characters and the carton quantity at five, while the
        ' three choice fields take one digit, which is why Cmd118_Click compares them as single
        ' characters.
        Text70.MaxLength = 8
        Text71.MaxLength = 8
        Text72.MaxLength = 8
        Text73.MaxLength = 1
        Text74.MaxLength = 1
        Text75.MaxLength = 5
        Text76.MaxLength = 1
        ' The save button sits 400 scaled units under the last row and the cancel button 800 under
        ' it, both aligned with Label26.
        Cmd118.Visible = True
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

    ''' <summary>
    ''' Cancels without reading any input; typed values stay in Text70..Text76 and reappear the next
    ''' time Cmd119 opens the panel, since nothing clears them.
    ''' </summary>
    Private Sub Cmd117_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd117.Click
        Dim T1 As Integer

        Cmd117.Visible = False
        For T1 = 0 To 6
            Controls("Label2" & T1).Visible = False
            Controls("Text7" & T1).Visible = False
        Next T1
        Cmd118.Visible = False
        For T1 = 22 To 43
            Controls("Text1" & T1).Visible = True
            Controls("Label1" & T1).Visible = True
        Next T1
        Cmd119.Visible = True
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Writes the quantity to Text116, the total volume to Text117 and the per-piece share to
    ''' Text115, then closes the panel.
    ''' </summary>
    Private Sub Cmd118_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd118.Click
        Dim T1 As Integer

        ' Length, width and height must all be numeric and nonzero; otherwise nothing is written
        ' and the panel closes as in Cmd117_Click, so the user must reopen it.
        If (Not IsNumeric(Text70.Text)) OrElse (Not IsNumeric(Text71.Text)) OrElse (Not IsNumeric(Text72.Text)) _
           OrElse CDbl(Text70.Text) = 0 OrElse CDbl(Text71.Text) = 0 OrElse CDbl(Text72.Text) = 0 Then
            MsgBox("長度或寬度或高度沒填, 請填上再來 !!!")
            For T1 = 0 To 6
                Controls("Label2" & T1).Visible = False
                Controls("Text7" & T1).Visible = False
            Next T1
            Cmd117.Visible = False
            Cmd118.Visible = False
            For T1 = 22 To 43
                Controls("Text1" & T1).Visible = True
                Controls("Label1" & T1).Visible = True
            Next T1
            Cmd119.Visible = True
            Text10.Focus()
            Exit Sub
        End If
        ' Missing choices fall back to option 1 (centimetres, CFT output). A blank, non-numeric or
        ' zero quantity becomes 1, which also keeps the divisions below from dividing by zero.
        ' Text74 gets no default, so a blank there counts as a whole carton.
        If Trim(Text73.Text) = "" Then Text73.Text = "1"
        If Trim(Text75.Text) = "" Then Text75.Text = "1"
        If IsNumeric(Text75.Text) = False OrElse CDbl(Text75.Text) = 0 Then Text75.Text = "1"
        If Trim(Text76.Text) = "" Then Text76.Text = "1"
        ' The texts are converted implicitly for the multiplication; e.g. 50, 40 and 30 give LWH =
        ' 60000.
        LWH = Text70.Text * Text71.Text * Text72.Text
        ' Dimensions entered for one piece are scaled up to the whole carton.
        If Trim(Text74.Text) = "2" Then LWH = LWH * Text75.Text
        Text116.Text = Text75.Text
        ' Text73 picks the input unit and Text76 the output unit, and any value other than "1"
        ' takes the second branch, so "3" counts as inch or CBM. CFT is shown with up to two
        ' decimals and CBM with up to four.
        If Text73.Text = "1" Then
            If Text76.Text = "1" Then
                Text117.Text = Format(LWH * CmtoCbm * CbmToCftRate, "###0.##")
                ' The per-piece value divides the already formatted total text, so it is rounded a
                ' second time rather than computed from LWH.
                Text115.Text = Format(Text117.Text / Text75.Text, "###0.##")
            Else
                Text117.Text = Format(LWH * CmtoCbm, "#0.####")
                Text115.Text = Format(Text117.Text / Text75.Text, "#0.####")
            End If
        Else
            If Text76.Text = "1" Then
                ' Inch input converts straight to CFT with CInToCft, and CBM from inches goes on
                ' through CftToCbmRate, just as the centimetre branch reaches CFT through CBM.
                Text117.Text = Format(LWH * CInToCft, "###0.##")
                Text115.Text = Format(Text117.Text / Text75.Text, "###0.##")
            Else
                Text117.Text = Format(LWH * CInToCft * CftToCbmRate, "#0.####")
                Text115.Text = Format(Text117.Text / Text75.Text, "#0.####")
            End If
        End If
        ' Closing is the same as in Cmd117_Click, so the grid and Cmd119 come back once a result
        ' is written.
        Cmd117.Visible = False
        Cmd118.Visible = False
        For T1 = 0 To 6
            Controls("Label2" & T1).Visible = False
            Controls("Text7" & T1).Visible = False
        Next T1
        For T1 = 22 To 43
            Controls("Text1" & T1).Visible = True
            Controls("Label1" & T1).Visible = True
        Next T1
        Cmd119.Visible = True
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' The click handlers store in T1 which of Text70..Text76 was clicked; the local T1 declared
    ''' inside the button handlers shadows this one and never changes it.
    ''' </summary>
    Private Sub Text70_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text70.Click
        T1 = 0
    End Sub

    Private Sub Text71_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text71.Click
        T1 = 1
    End Sub

    Private Sub Text72_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text72.Click
        T1 = 2
    End Sub

    Private Sub Text73_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text73.Click
        T1 = 3
    End Sub

    Private Sub Text74_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text74.Click
        T1 = 4
    End Sub

    Private Sub Text75_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text75.Click
        T1 = 5
    End Sub

    Private Sub Text76_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text76.Click
        T1 = 6
    End Sub
    ''' <summary>
    ''' One handler serves all seven inputs and relies on T1 holding the index of the focused box,
    ''' which the Click handlers and the moves made here keep current.
    ''' </summary>
    Private Sub Text70_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text76.KeyDown, Text75.KeyDown, Text74.KeyDown, Text73.KeyDown, Text72.KeyDown, Text71.KeyDown, Text70.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        T1 = T1
        ' Navigation only works after Cmd119 has set ScreenTurns to "1".
        If ScreenTurns = "1" Then
            If KeyCode = System.Windows.Forms.Keys.Up Then
                If ScreenTurns = "1" Then
                    ' Up moves to the previous row; from Text70 it leaves the panel for Text10.
                    If T1 > 0 Then
                        Controls("Text7" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            If KeyCode = System.Windows.Forms.Keys.Down Then
                If ScreenTurns = "1" Then
                    ' Down stops at Text76, while Enter below wraps from Text76 back to Text70,
                    ' turning T1 = 6 into 0.
                    If T1 < 6 Then
                        Controls("Text7" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text76.Focus()
                        T1 = 6
                    End If
                End If
            End If
            If KeyCode = System.Windows.Forms.Keys.Return Then
                If ScreenTurns = "1" Then
                    If T1 < 6 Then
                        Controls("Text7" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 6 Then
                            Text70.Focus()
                            T1 = 0
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts the currency change and prefills Text710 with the current PiQtMfaDlr, so Cmd22_Click
    ''' can tell whether the user actually changed it.
    ''' </summary>
    Private Sub Cmd20_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd20.Click
        Dim T1 As Integer

        For T1 = 22 To 43
            Controls("Text1" & T1).Visible = False
            Controls("Label1" & T1).Visible = False
        Next T1
        Label20.Visible = True
        Label20.Top = ScrRate * 2000
        Label20.Left = ScrRate2 * 5200
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 1500
        Label20.Text = "要改成那一種幣別 !!!"
        Text710.Visible = True
        Text710.Top = Label20.Top
        Text710.Left = Label20.Left + Label20.Width
        Text710.Height = Label20.Height
        Text710.Width = ScrRate2 * 800
        Text710.Text = PiQtMfaDlr
        Cmd22.Visible = True
        Cmd22.Top = Label20.Top + ScrRate * 600
        Cmd22.Left = Label20.Left
        Cmd22.Height = ScrRate * 400
        Cmd22.Width = ScrRate2 * 3000
        Cmd22.Text = "改好幣別後請點此按紐"
    End Sub

    ''' <summary>
    ''' Cmd20 is hidden while the choice is pending and shown again on each exit: unchanged, unknown
    ''' currency, or after Cmd24.
    ''' </summary>
    Private Sub Cmd22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd22.Click
        Dim T1 As Integer

        Cmd20.Visible = False
        Cmd22.Visible = False
        ' The comparison is exact, so leaving the text as prefilled cancels with a message.
        If Text710.Text = PiQtMfaDlr Then
            MsgBox("你沒變更幣別")
            Label20.Visible = False
            Text710.Visible = False
            Cmd20.Visible = True
            For T1 = 22 To 43
                Controls("Text1" & T1).Visible = True
                Controls("Label1" & T1).Visible = True
            Next T1
            Text10.Focus()
            Exit Sub
        End If


        ' Requery reloads Rs100 before each Seek on the DLR index; the code treats EOF after a
        ' Seek as no rate row for that currency.
        Rs100.Requery()
        Rs100.Index = "DLR"
        Rs100.Seek(Trim(Text710.Text))
        If Not Rs100.EOF Then
            ' Text713 receives the new currency's rate and Text714 the current one's; if the
            ' current currency has no row, Text714 keeps whatever it held before.
            Text713.Text = Rs100.Fields("RATE").Value

            Rs100.Requery()
            Rs100.Index = "DLR"
            Rs100.Seek(PiQtMfaDlr)
            If Not Rs100.EOF Then
                Text714.Text = Rs100.Fields("RATE").Value
            End If

            FrameItemType.Visible = True
            FrameItemType.Top = Text710.Top + ScrRate * 500
            FrameItemType.Text = ""
            FrameItemType.Left = ScrRate2 * 5200
            FrameItemType.Height = ScrRate * 1500
            FrameItemType.Width = ScrRate2 * 3800
            For T1 = 0 To 2
                FrameItemType.Controls("OptItem" & T1).Visible = True
                FrameItemType.Controls("OptItem" & T1).Top = ScrRate * 300 + ScrRate * T1 * 300
                FrameItemType.Controls("OptItem" & T1).Left = ScrRate2 * 100
                FrameItemType.Controls("OptItem" & T1).Height = ScrRate * 300
                FrameItemType.Controls("OptItem" & T1).Width = ScrRate2 * 3500
            Next T1
            OptItem0.Text = "1. 只改幣別, 不用換算 !!!"
            ' The caption spells out the factor Cmd24 applies: cost × current rate ÷ new rate.
            OptItem1.Text = "2. 將此成本乘[*]以 " & Text714.Text & " 再除以[/] " & Text713.Text
            OptItem2.Text = "3. 不做任何轉換動作 !! "
            ' Option 1 is preselected, so confirming without choosing only relabels the currency.
            OptItem0.Checked = True
            Cmd24.Visible = True
            Cmd24.Top = FrameItemType.Top + FrameItemType.Height
            Cmd24.Width = FrameItemType.Width
            Cmd24.Height = ScrRate * 400
            Cmd24.Left = FrameItemType.Left
            Cmd24.Text = "選好後點此按紐"

        Else
            ' Without a rate for the new currency, nothing is changed and the grid comes back.
            MsgBox("你還沒有設定這個幣別的兌換率 !!  請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定好再來做 !!!")
            Label20.Visible = False
            Text710.Visible = False
            Cmd20.Visible = True
            For T1 = 22 To 43
                Controls("Text1" & T1).Visible = True
                Controls("Label1" & T1).Visible = True
            Next T1
            Text10.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Options 1 and 2 both store the new currency and its rate, and only option 2 converts the
    ''' prices; option 3 leaves PiQtMfaDlr, PiQtMfaRate and the prices as they were.
    ''' </summary>
    Private Sub Cmd24_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd24.Click
        Dim T1 As Integer

        FrameItemType.Visible = False
        Cmd24.Visible = False
        If OptItem0.Checked = True Then
            PiQtMfaDlr = Text710.Text
            Text183.Text = "幣別" & PiQtMfaDlr
            PiQtMfaRate = Text713.Text
        End If
        If OptItem1.Checked = True Then
            PiQtMfaDlr = Text710.Text
            Text183.Text = "幣別" & PiQtMfaDlr
            ' Text113 and Text114 are converted only when numeric and nonzero; e.g. 100 with a
            ' current rate of 30 and a new rate of 1 becomes 3000, shown as 3000.0.
            If IsNumeric(Text113.Text) Then
                If CDbl(Text113.Text) <> 0 Then
                    Text113.Text = Format(Text113.Text * Text714.Text / Text713.Text, "####0.0###")
                End If
            End If
            If IsNumeric(Text114.Text) Then
                If CDbl(Text114.Text) <> 0 Then
                    Text114.Text = Format(Text114.Text * Text714.Text / Text713.Text, "####0.0###")
                End If
            End If
            PiQtMfaRate = Text713.Text
        End If
        If OptItem2.Checked = True Then
        End If
        Label20.Visible = False
        Text710.Visible = False
        Cmd20.Visible = True
        For T1 = 22 To 43
            Controls("Text1" & T1).Visible = True
            Controls("Label1" & T1).Visible = True
        Next T1
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Starts the volume-unit change the same way as Cmd20_Click, prefilling Text711 with
    ''' PiQtMFaMea, where the prompt offers 1 for CFT and 2 for CBM.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd21.Click
        Dim T1 As Integer

        For T1 = 22 To 43
            Controls("Text1" & T1).Visible = False
            Controls("Label1" & T1).Visible = False
        Next T1

        Label20.Visible = True
        Label20.Top = ScrRate * 2000
        Label20.Left = ScrRate2 * 5200
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 1500
        Label20.Text = "要改成那一種 1.CFT 2.CBM"
        Text711.Visible = True
        Text711.Top = Label20.Top
        Text711.Left = Label20.Left + Label20.Width
        Text711.Height = Label20.Height
        Text711.Width = ScrRate2 * 800
        Text711.Text = PiQtMFaMea
        Cmd23.Visible = True
        Cmd23.Top = Label20.Top + ScrRate * 600
        Cmd23.Left = Label20.Left
        Cmd23.Height = ScrRate * 400
        Cmd23.Width = ScrRate2 * 3000
        Cmd23.Text = "改好材機種類後請點此按紐"
    End Sub

    ''' <summary>
    ''' Cmd21 is hidden here and shown again on the unchanged path; otherwise the user goes on
    ''' through Cmd25, which is laid out below.
    ''' </summary>
    Private Sub Cmd23_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd23.Click
        Dim T1 As Integer

        Cmd21.Visible = False
        Cmd23.Visible = False
        ' An unchanged value cancels with a message, as in Cmd22_Click.
        If Text711.Text = PiQtMFaMea Then
            MsgBox("你沒變更材積種類")
            Label20.Visible = False
            Text711.Visible = False
            Cmd21.Visible = True
            For T1 = 22 To 43
                Controls("Text1" & T1).Visible = True
                Controls("Label1" & T1).Visible = True
            Next T1
            Text10.Focus()
            Exit Sub
        End If


        FrameItemType.Visible = True
        FrameItemType.Top = Text711.Top + ScrRate * 500
        FrameItemType.Text = ""
        FrameItemType.Left = ScrRate2 * 5200
        FrameItemType.Height = ScrRate * 1500
        FrameItemType.Width = ScrRate2 * 3800
        ' The loop shows all three options; the Visible assignment after the captions hides option
        ' 2 again unless the unit really switches between 1 and 2.
        For T1 = 0 To 2
            FrameItemType.Controls("OptItem" & T1).Visible = True
            FrameItemType.Controls("OptItem" & T1).Top = ScrRate * 300 + ScrRate * T1 * 300
            FrameItemType.Controls("OptItem" & T1).Left = ScrRate2 * 100
            FrameItemType.Controls("OptItem" & T1).Height = ScrRate * 300
            FrameItemType.Controls("OptItem" & T1).Width = ScrRate2 * 3500
        Next T1
        OptItem0.Text = "1. 只改材機種類, 不用換算 !!!"
        ' The conversion caption is set only for a switch from 1 to 2 or from 2 to 1; going from
        ' "1" to "3" leaves option 2 hidden, so only relabelling or doing nothing remain.
        If PiQtMFaMea = "1" And Trim(Text711.Text) = "2" Then OptItem1.Text = "2. 將材積[CFT] 除[/]以 35.315  換成 CBM"
        If PiQtMFaMea = "2" And Trim(Text711.Text) = "1" Then OptItem1.Text = "2. 將材積[CBM] 乘[*]以 35.315  換成 CFT"
        OptItem1.Visible = (PiQtMFaMea = "1" And Trim(Text711.Text) = "2") Or (PiQtMFaMea = "2" And Trim(Text711.Text) = "1")
        OptItem2.Text = "3. 不做任何轉換動作 !! "
        ' Option 1 is preselected, and Cmd25 sits directly under the frame to confirm the choice.
        OptItem0.Checked = True
        Cmd25.Visible = True
        Cmd25.Top = FrameItemType.Top + FrameItemType.Height
        Cmd25.Width = FrameItemType.Width
        Cmd25.Height = ScrRate * 400
        Cmd25.Left = FrameItemType.Left
        Cmd25.Text = "選好後點此按紐"
    End Sub
End Class
