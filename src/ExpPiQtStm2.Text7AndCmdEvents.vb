' Runs three pop-up panels laid over the form's main block of controls Text122–Text143 and
' Label122–Label143, hiding that block while a panel is open and restoring it when the panel
' closes. The first panel takes a carton's length, width and height and computes its volume, total
' and per unit. The second changes the currency code, optionally reconverting two amounts. The
' third changes the volume unit type. Each panel is opened by one button and finished by another:
' Cmd119 then Cmd118 or Cmd117, Cmd20 then Cmd22 then Cmd24, and Cmd21 then Cmd23. The handlers
' share ScreenTurns, the focus index T1, the ScrRate and ScrRate2 scale factors, and PiQtMfaDlr,
' PiQtMfaRate and PiQtMFaMea.
Option Strict Off
Option Explicit On
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label20 through Label26 caption the seven calculator inputs Text70–Text76. The handlers
    ''' reach them by name as "Label2" &amp; X, and Label126 is the vertical anchor for that column.
    ''' </summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label

    ''' <summary>
    ''' Opens the volume calculator. Setting ScreenTurns to "1" turns on the arrow and Enter
    ''' navigation in the Text70–Text76 KeyDown handler.
    ''' </summary>
    Private Sub Cmd119_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd119.Click
        ScreenTurns = "1"

        ' The names are built by concatenation, so X = 22 gives Text122 and Label122 and X = 43
        ' gives Text143 and Label143. The loop hides the whole main block.
        For X As Integer = 22 To 43
            Me.Controls("Text1" & X).Visible = False
            Me.Controls("Label1" & X).Visible = False
        Next X
        Cmd119.Visible = False

        ' X = 0 to 6 yields Label20–Label26 and Text70–Text76. Each row is 300 × ScrRate below the
        ' previous one, so row 2 sits 600 × ScrRate under Label126.Top.
        For X As Integer = 0 To 6
            Me.Controls("Label2" & X).Visible = True
            Me.Controls("Label2" & X).ForeColor = Color.Blue
            Me.Controls("Label2" & X).Top = Label126.Top + ScrRate * X * 300
            Me.Controls("Label2" & X).Left = ScrRate2 * (50 * 100)
            Me.Controls("Label2" & X).Width = ScrRate2 * (25 * 100)
            Me.Controls("Label2" & X).Height = ScrRate * (3 * 100)
            Me.Controls("Text7" & X).Visible = True
            Me.Controls("Text7" & X).Top = Label126.Top + ScrRate * X * 300
            ' The label column starts at 5000 × ScrRate2 and is 2500 × ScrRate2 wide, so
            ' offsetting the text box by 2500 × ScrRate2 puts it flush against its label's right
            ' edge.
            Me.Controls("Text7" & X).Left = Me.Controls("Label2" & X).Left + ScrRate2 * (25 * 100)
            Me.Controls("Text7" & X).Height = ScrRate * (3 * 100)
            Me.Controls("Text7" & X).Width = ScrRate2 * (10 * 100)
        Next X
        Label20.Text = "請輸入長度"
        Label21.Text = "請輸入寬度"
        Label22.Text = "請輸入高度"
        Label23.Text = "長寬高是 1. CM  2. INCH"
        Label24.Text = "是 1. 一箱的 2. 1 PC 的"
        Label25.Text = "一箱的請輸入一箱數量"
        Label26.Text = "換算成 1. CFT 2. CBM "

        '長度欄位
        Text70.MaxLength = 8
        '寬度欄位
        Text71.MaxLength = 8
        '高度欄位
        Text72.MaxLength = 8
        'CM or INCH
        Text73.MaxLength = 1
        '一箱 OR 一 PC
        Text74.MaxLength = 1
        '一箱數量
        Text75.MaxLength = 5
        'CFT OR CBM
        Text76.MaxLength = 1


        ' Both action buttons share the label column's left edge. Save sits 400 × ScrRate below
        ' Label26 and cancel sits 800 × ScrRate below it, so the two 400-high buttons stack
        ' without gaps.
        Cmd118.Visible = True
        Cmd118.Top = Label26.Top + ScrRate * 4 * 100
        Cmd118.Left = Label26.Left
        Cmd118.Height = ScrRate * (4 * 100)
        Cmd118.Width = ScrRate2 * (35 * 100)
        Cmd118.Text = "輸入完成後請點此按鈕存檔"
        Cmd117.Visible = True
        Cmd117.Top = Label26.Top + ScrRate * 8 * 100
        Cmd117.Left = Label26.Left
        Cmd117.Height = ScrRate * (4 * 100)
        Cmd117.Width = ScrRate2 * (35 * 100)
        Cmd117.Text = "不要做任何變動者請點此按鈕"
    End Sub
    ''' <summary>
    ''' Cancels the calculator without changing any result field and returns to the main block with
    ''' focus on Text10.
    ''' </summary>
    Private Sub Cmd117_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd117.Click
        Cmd117.Visible = False

        For X As Integer = 0 To 6
            Me.Controls("Label2" & X).Visible = False
            Me.Controls("Text7" & X).Visible = False
        Next X
        Cmd118.Visible = False

        For X As Integer = 22 To 43
            Me.Controls("Text1" & X).Visible = True
            Me.Controls("Label1" & X).Visible = True
        Next X
        Cmd119.Visible = True

        Text10.Focus()
    End Sub
    ''' <summary>
    ''' Validates the inputs, computes the carton volume into Text117 and the per-unit volume into
    ''' Text115, copies the quantity into Text116, then closes the panel.
    ''' </summary>
    Private Sub Cmd118_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd118.Click
        ' Under Option Strict Off, Text70.Text = 0 compares numerically. OrElse short-circuits, so
        ' a blank or non-numeric entry is caught by IsNumeric before that conversion is attempted.
        ' Any failure closes the whole panel rather than returning to the field.
        If IsNumeric(Text70.Text) = False OrElse IsNumeric(Text71.Text) = False OrElse IsNumeric(Text72.Text) = False OrElse Text70.Text = 0 OrElse Text71.Text = 0 OrElse Text72.Text = 0 Then
            MsgBox("長度或寬度或高度沒填, 請填上再來 !!!")
            For X As Integer = 0 To 6
                Me.Controls("Label2" & X).Visible = False
                Me.Controls("Text7" & X).Visible = False
            Next X
            Cmd117.Visible = False
            Cmd118.Visible = False
            For X As Integer = 22 To 43
                Me.Controls("Text1" & X).Visible = True
                Me.Controls("Label1" & X).Visible = True
            Next X
            Cmd119.Visible = True
            Text10.Focus()
            Exit Sub
        End If
        ' Blank unit, quantity and target fields default to "1", meaning centimetres, a quantity
        ' of 1 and CFT. Text74 gets no default; any value other than "2" is treated as per-carton.
        If Trim(Text73.Text) = "" Then Text73.Text = "1"
        If Trim(Text75.Text) = "" Then Text75.Text = "1"
        If Trim(Text76.Text) = "" Then Text76.Text = "1"
        ' On a bad quantity the panel stays open. T1 is set to 5 so that the KeyDown navigation
        ' index matches the focused Text75.
        If IsNumeric(Text75.Text) = False OrElse Text75.Text = 0 Then
            MsgBox("一箱數量要填大於 0 的數字 !!!")
            T1 = 5
            Text75.Focus()
            Exit Sub
        End If
        ' The text values are implicitly converted and multiplied. For example, 50 × 40 × 30 gives
        ' 60000. If Text74 is "2" and the quantity is 10, LWH becomes 600000.
        LWH = (Text70.Text * Text71.Text * Text72.Text)
        ' When Text74 is "2" the sizes are for one piece, so the carton volume is that times the quantity.
        If Trim(Text74.Text) = "2" Then LWH = LWH * Text75.Text
        ''= Creation Date: 2006/10/30 ; Description : 將輸入的數字先換成CM , 與一箱數量也帶入做平均
        Text116.Text = Text75.Text
        ' Text73 "1" takes the centimetre branch and any other value takes the inch branch. Within
        ' each branch, Text76 "1" yields CFT with up to two decimals, and anything else yields CBM
        ' with up to four decimals.
        If Text73.Text = "1" Then
            If Text76.Text = "1" Then
                Text117.Text = Format((LWH * CmtoCbm * CbmToCftRate), "###0.##") ' Value
                ' The per-unit value divides the already formatted total text by the quantity. For
                ' example, a shown total of 12.4 with a quantity of 4 gives 3.1.
                Text115.Text = Format(Text117.Text / Text75.Text, "###0.##") ' Value
            Else
                Text117.Text = Format((LWH * CmtoCbm), "#0.####") ' Value
                Text115.Text = Format(Text117.Text / Text75.Text, "#0.####") ' Value

            End If
        Else
            If Text76.Text = "1" Then
                ' In the inch branch, CInToCft converts to CFT directly. For CBM, the CFT result
                ' is further multiplied by CftToCbmRate.
                Text117.Text = Format((LWH * CInToCft), "###0.##") ' Value
                Text115.Text = Format(Text117.Text / Text75.Text, "###0.##") ' Value
            Else
                Text117.Text = Format((LWH * CInToCft * CftToCbmRate), "#0.####") ' Value
                Text115.Text = Format(Text117.Text / Text75.Text, "#0.####") ' Value
            End If
        End If
        ' Successful completion closes the panel the same way Cmd117 does.
        Cmd117.Visible = False
        Cmd118.Visible = False
        For X As Integer = 0 To 6
            Me.Controls("Label2" & X).Visible = False
            Me.Controls("Text7" & X).Visible = False
        Next X
        For X As Integer = 22 To 43
            Me.Controls("Text1" & X).Visible = True
            Me.Controls("Label1" & X).Visible = True
        Next X

        Cmd119.Visible = True
        Text10.Focus()
    End Sub
    ''' <summary>
    ''' Each click handler records which of Text70–Text76 the user entered, from 0 to 6. The shared
    ''' KeyDown handler moves focus relative to that index.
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
    ''' Acts only while ScreenTurns is "1". Up steps back, and from index 0 it leaves the panel for
    ''' Text10. Down steps forward and stops at Text76. Enter steps forward and wraps from Text76
    ''' back to Text70. Each move updates T1 so the next key starts from the new field.
    ''' </summary>
    Private Sub Text70_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text76.KeyDown, Text75.KeyDown, Text74.KeyDown, Text73.KeyDown, Text72.KeyDown, Text71.KeyDown, Text70.KeyDown
        T1 = T1
        If ScreenTurns = "1" Then
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                If ScreenTurns = "1" Then

                    If T1 > 0 Then
                        ' The name is built from T1, so T1 = 3 focuses Text72.
                        Me.Controls("Text7" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If

                End If

            End If
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                If ScreenTurns = "1" Then

                    If T1 < 6 Then
                        Me.Controls("Text7" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text76.Focus()
                        T1 = 6
                    End If

                End If
            End If
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                If ScreenTurns = "1" Then

                    If T1 < 6 Then
                        Me.Controls("Text7" & T1 + 1).Focus()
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
    ''' Opens the currency prompt in place of the main block. Text710 is prefilled with the current
    ''' PiQtMfaDlr so that Cmd22 can detect whether it was edited.
    ''' </summary>
    Private Sub Cmd20_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd20.Click
        For X As Integer = 22 To 43
            Me.Controls("Text1" & X).Visible = False
            Me.Controls("Label1" & X).Visible = False
        Next X
        Label20.Visible = True
        Label20.Top = ScrRate * (20 * 100)
        Label20.Left = ScrRate2 * (52 * 100)
        Label20.Height = ScrRate * (3 * 100)
        Label20.Width = ScrRate2 * (15 * 100)
        Label20.Text = "要改成那一種幣別 !!!"
        Text710.Visible = True
        Text710.Top = Label20.Top
        Text710.Left = Label20.Left + Label20.Width
        Text710.Height = Label20.Height
        Text710.Width = ScrRate2 * (8 * 100)
        Text710.Text = PiQtMfaDlr
        Cmd22.Visible = True
        Cmd22.Top = Label20.Top + ScrRate * (6 * 100)
        Cmd22.Left = Label20.Left
        Cmd22.Height = ScrRate * (4 * 100)
        Cmd22.Width = ScrRate2 * (30 * 100)
        Cmd22.Text = "改好幣別後請點此按紐"

    End Sub
    ''' <summary>
    ''' Cmd20 and Cmd22 are hidden first. Each exit path either shows the conversion choices or
    ''' restores the main block and Cmd20.
    ''' </summary>
    Private Sub Cmd22_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd22.Click
        Cmd20.Visible = False
        Cmd22.Visible = False
        If Text710.Text = PiQtMfaDlr Then
            MsgBox("你沒變更幣別")
            Label20.Visible = False
            Text710.Visible = False
            Cmd20.Visible = True

            For X As Integer = 22 To 43
                Me.Controls("Text1" & X).Visible = True
                Me.Controls("Label1" & X).Visible = True
            Next X
            Text10.Focus()
            Exit Sub
        End If

        ' The recordset is requeried and indexed on DLR before each Seek. Text713 receives the new
        ' currency's RATE and Text714 receives the current currency's RATE. If the current
        ' currency is not found, Text714 keeps whatever it already held.
        Rs100.Requery()
        Rs100.Index = "DLR"
        Rs100.Seek(Trim(Text710.Text))
        If Not Rs100.EOF Then
            Text713.Text = Rs100.Fields("RATE").Value
            Rs100.Requery()
            Rs100.Index = "DLR"
            Rs100.Seek(PiQtMfaDlr)
            If Not Rs100.EOF Then Text714.Text = Rs100.Fields("RATE").Value
            FrameItemType.Visible = True
            FrameItemType.Top = Text710.Top + ScrRate * (5 * 100)
            FrameItemType.Text = ""
            FrameItemType.Left = ScrRate2 * (52 * 100)
            FrameItemType.Height = ScrRate * (15 * 100)
            FrameItemType.Width = ScrRate2 * (38 * 100)
            For A As Integer = 0 To 2
                FrameItemType.Controls("OptItem" & A).Visible = True
                FrameItemType.Controls("OptItem" & A).Top = ScrRate * (300) + ScrRate * A * 300
                FrameItemType.Controls("OptItem" & A).Left = ScrRate2 * (100)
                FrameItemType.Controls("OptItem" & A).Height = ScrRate * (3 * 100)
                FrameItemType.Controls("OptItem" & A).Width = ScrRate2 * (35 * 100)
            Next A
            OptItem0.Text = "1. 只改幣別, 不用換算 !!!"
            ' Option 2 shows the actual factors. With Text714 at 30 and Text713 at 1, a cost of
            ' 100 would become 3000.
            OptItem1.Text = "2. 將此成本乘[*]以 " & Text714.Text & " 再除以[/] " & Text713.Text
            OptItem2.Text = "3. 不做任何轉換動作 !! "
            ' Option 1 is preselected, so pressing Cmd24 immediately changes only the currency
            ' code and rate.
            OptItem0.Checked = True
            Cmd24.Visible = True
            Cmd24.Top = FrameItemType.Top + FrameItemType.Height
            Cmd24.Width = FrameItemType.Width
            Cmd24.Height = ScrRate * (4 * 100)
            Cmd24.Left = FrameItemType.Left
            Cmd24.Text = "選好後點此按紐"
            Exit Sub
        Else
            ' An unknown currency code aborts the change and puts the main block back unchanged.
            MsgBox("你還沒有設定這個幣別的兌換率 !!  請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定好再來做 !!!")
            Label20.Visible = False
            Text710.Visible = False
            Cmd20.Visible = True
            For X As Integer = 22 To 43
                Me.Controls("Text1" & X).Visible = True
                Me.Controls("Label1" & X).Visible = True
            Next X
            Text10.Focus()
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen option. OptItem0 stores the new code and rate and updates the Text183
    ''' caption. OptItem1 does the same and also rescales Text113 and Text114. OptItem2 changes
    ''' nothing. All three paths then restore the main block.
    ''' </summary>
    Private Sub Cmd24_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd24.Click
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
            ' Only numeric, nonzero amounts are rescaled as amount × old rate ÷ new rate. The
            ' "####0.0###" format always shows at least one decimal and at most four.
            If IsNumeric(Text113.Text) = True Then If Text113.Text <> 0 Then Text113.Text = Format(Text113.Text * Text714.Text / Text713.Text, "####0.0###")
            If IsNumeric(Text114.Text) = True Then If Text114.Text <> 0 Then Text114.Text = Format(Text114.Text * Text714.Text / Text713.Text, "####0.0###")
            PiQtMfaRate = Text713.Text
        End If
        If OptItem2.Checked = True Then
        End If
        Label20.Visible = False
        Text710.Visible = False
        Cmd20.Visible = True

        For X As Integer = 22 To 43
            Me.Controls("Text1" & X).Visible = True
            Me.Controls("Label1" & X).Visible = True
        Next X
        Text10.Focus()
    End Sub
    ''' <summary>
    ''' Mirrors Cmd20 for the volume unit. Text711 is prefilled with PiQtMFaMea, where "1" is CFT
    ''' and "2" is CBM according to the prompt.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd21.Click
        For X As Integer = 22 To 43
            Me.Controls("Text1" & X).Visible = False
            Me.Controls("Label1" & X).Visible = False
        Next X
        Label20.Visible = True
        Label20.Top = ScrRate * (20 * 100)
        Label20.Left = ScrRate2 * (52 * 100)
        Label20.Height = ScrRate * (3 * 100)
        Label20.Width = ScrRate2 * (15 * 100)
        Label20.Text = "要改成那一種 1.CFT 2.CBM"
        Text711.Visible = True
        Text711.Top = Label20.Top
        Text711.Left = Label20.Left + Label20.Width
        Text711.Height = Label20.Height
        Text711.Width = ScrRate2 * (8 * 100)
        Text711.Text = PiQtMFaMea
        Cmd23.Visible = True
        Cmd23.Top = Label20.Top + ScrRate * (6 * 100)
        Cmd23.Left = ScrRate * (50 * 100)
        Cmd23.Height = ScrRate * (4 * 100)
        Cmd23.Width = ScrRate2 * (30 * 100)
        Cmd23.Text = "改好材機種類後請點此按紐"
    End Sub
    ''' <summary>
    ''' An unchanged entry restores the main block. Otherwise the same three-option frame is shown,
    ''' with Cmd25 placed beneath it to confirm.
    ''' </summary>
    Private Sub Cmd23_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd23.Click
        Cmd21.Visible = False
        Cmd23.Visible = False
        If Text711.Text = PiQtMFaMea Then
            MsgBox("你沒變更材積種類")
            Label20.Visible = False
            Text711.Visible = False
            Cmd21.Visible = True
            For X As Integer = 22 To 43
                Me.Controls("Text1" & X).Visible = True
                Me.Controls("Label1" & X).Visible = True
            Next X
            Text10.Focus()
            Exit Sub
        End If
        FrameItemType.Visible = True
        FrameItemType.Top = Text711.Top + ScrRate * (5 * 100)
        FrameItemType.Text = ""
        FrameItemType.Left = ScrRate2 * (52 * 100)
        FrameItemType.Height = ScrRate * (15 * 100)
        FrameItemType.Width = ScrRate2 * (38 * 100)
        For A As Integer = 0 To 2
            FrameItemType.Controls("OptItem" & A).Visible = True
            FrameItemType.Controls("OptItem" & A).Top = ScrRate * (300) + ScrRate * A * 300
            FrameItemType.Controls("OptItem" & A).Left = ScrRate2 * (100)
            FrameItemType.Controls("OptItem" & A).Height = ScrRate * (3 * 100)
            FrameItemType.Controls("OptItem" & A).Width = ScrRate2 * (35 * 100)
        Next A
        OptItem0.Text = "1. 只改材機種類, 不用換算 !!!"
        ' The conversion option's caption depends on direction. A change from "1" to "2" describes
        ' dividing to reach CBM, and a change from "2" to "1" describes multiplying to reach CFT.
        If PiQtMFaMea = "1" And Trim(Text711.Text) = "2" Then OptItem1.Text = "2. 將材積[CFT] 除[/]以 35.315  換成 CBM"
        If PiQtMFaMea = "2" And Trim(Text711.Text) = "1" Then OptItem1.Text = "2. 將材積[CBM] 乘[*]以 35.315  換成 CFT"
        ' OptItem1 is shown only for those two directions. Any other entry, such as "3", hides it
        ' and leaves only the change-only and no-action choices.
        OptItem1.Visible = (PiQtMFaMea = "1" And Trim(Text711.Text) = "2") Or (PiQtMFaMea = "2" And Trim(Text711.Text) = "1")
        OptItem2.Text = "3. 不做任何轉換動作 !! "
        OptItem0.Checked = True
        Cmd25.Visible = True
        Cmd25.Top = FrameItemType.Top + FrameItemType.Height
        Cmd25.Width = FrameItemType.Width
        Cmd25.Height = ScrRate * (4 * 100)
        Cmd25.Left = FrameItemType.Left
        Cmd25.Text = "選好後點此按紐"

    End Sub
End Class
