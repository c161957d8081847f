' Walks the user through changing the current item's volume unit code, and through showing the
' item's picture in place of its fields, on a form whose tutor mode guides the user with prompts,
' pointer moves and a flashing timer. Cmd23 compares the code typed in Text711 with
' ExpTableStru.PiQtMFaMea. An unchanged code goes straight back to the field view; a changed one
' opens a three-choice frame that Cmd25 applies before returning to the same view. In tutor mode
' (TutorStatus Y or X with Para ODAD or QTAD), both paths end at step T6, moving the pointer to
' ChkToDes and starting Timer1 with FlashObj2 naming the control to flash. CmdPict hides the field
' controls and fills the form with the picture named by ExpTableStru.MON, PicItem_Click disposes
' it and restores the controls, and the Text1x click handlers record in T1 which field was clicked
' last.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the user confirms the code typed in Text711; comparing it with
    ''' ExpTableStru.PiQtMFaMea decides between returning straight to the field view and opening the
    ''' conversion choices that Cmd25 applies.
    ''' </summary>
    Private Sub Cmd23_Click(sender As Object, e As EventArgs) Handles Cmd23.Click


        ' Both buttons are hidden first; the unchanged path shows Cmd21 again, while the changed
        ' path leaves both hidden until Cmd25 finishes and shows Cmd21.
        Cmd21.Visible = False
        Cmd23.Visible = False
        Cmd21.ForeColor = System.Drawing.Color.Blue
        Cmd23.ForeColor = System.Drawing.SystemColors.ControlText

        If Text711.Text = ExpTableStru.PiQtMFaMea Then
            MsgBox("你沒變更材積種類")
            Label20.Visible = False
            Text711.Visible = False
            Cmd21.Visible = True
            ' J from 22 to 43 reaches Text122–Text143 and Label122–Label143 by building control
            ' names, so these controls must sit directly in Me.Controls; a name not found there
            ' returns Nothing and setting Visible on it throws.
            For J As Integer = 22 To 43
                Me.Controls("Text1" & J).Visible = True
                Me.Controls("Label1" & J).Visible = True
                ' In tutor mode Text122–Text139 are swapped for Text822–Text839, while
                ' Text140–Text143 stay shown; Timer1 is stopped on each pass so flashing from the
                ' earlier step ends before step T6 restarts it.
                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                    If ProSinMdl01.Para = "ODAD" Or
                       ProSinMdl01.Para = "QTAD" Then
                        If J <= 39 Then
                            Me.Controls("Text1" & J).Visible = False
                            Me.Controls("Text8" & J).Visible = True
                        End If
                        Timer1.Enabled = False
                    End If
                End If
            Next

            ' Tutor handling needs both TutorStatus Y or X and Para ODAD or QTAD; any other
            ' combination only moves focus to Text10.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or
                   ProSinMdl01.Para = "QTAD" Then
                    LblExp17.Visible = False
                    Cmd21.Enabled = False
                    ChkToDes.ForeColor = System.Drawing.Color.Red

                    ' Text822–Text834 get the normal text colour, while Text835 and Text836 carry
                    ' the red prompt for the next step.
                    For K = 22 To 34
                        Me.Controls("Text8" & K).ForeColor = SystemColors.WindowText
                    Next
                    Text835.ForeColor = Color.Red
                    Text836.ForeColor = Color.Red
                    Text835.Text = "接下來請你將滑鼠移到[廠牌品名不以此筆取代]"

                    Text836.Text = "按紐或點 1或2 下粉紅色按紐"
                    ' StepTrn T6 marks the tutor step now in progress; CmdNextStep sits just under
                    ' Text836 with its right edge aligned to it, e.g. with ScrRate2 0.1 it is 200
                    ' wide and starts 200 left of Text836's right edge.
                    ProSinMdl01.StepTrn = "T6"
                    CmdNextStep.Visible = True
                    CmdNextStep.Top = Text836.Top + Text836.Height
                    CmdNextStep.Left = CInt(Text836.Left + Text836.Width - ProSinMdl01.ScrRate2 * 2000)
                    CmdNextStep.Height = CInt(ProSinMdl01.ScrRate * 300)
                    CmdNextStep.Width = (CInt(ProSinMdl01.ScrRate2 * 2000))

                    ' The target is 20 right and 10 below the check box's top-left corner in
                    ' client coordinates; PointToScreen turns it into screen pixels before
                    ' scaling.
                    pt01 = New Point(ChkToDes.Left + 20, ChkToDes.Top + 10)
                    pts1 = PointToScreen(pt01)
                    Screen1 = SystemInformation.VirtualScreen
                    ' mouse_event with absolute coordinates expects 0..65535 across the virtual desktop.
                    ' For example, pixel 960 on a single 1920-wide screen gives 960 * 65535 / 1920 =
                    ' 32768.
                    x1 = CInt((pts1.X - Screen1.Left) * 65535 / Screen1.Width)
                    ' Subtracting the virtual desktop's Top and Left keeps monitors placed above
                    ' or left of the primary one, whose origin is negative, inside the 0..65535
                    ' range.
                    y1 = CInt((pts1.Y - Screen1.Top) * 65535 / Screen1.Height)
                    ' 49153 is MOUSEEVENTF_MOVE combined with MOUSEEVENTF_ABSOLUTE and VIRTUALDESK, so the pointer
                    ' jumps to the check box without clicking it.
                    Call mouse_event(49153, x1, y1, 0, 0)

                    ' FlashObj2, TextFlash, FlashSec and the 200 ms interval are all set before
                    ' Timer1 is enabled, so its first tick already sees the new flash target.
                    FlashObj2 = "CHKTODES"
                    TextFlash.Text = "0"

                    FlashSec = 20
                    Timer1.Interval = 200
                    Timer1.Enabled = True
                    Timer1.Start()

                Else
                    Text10.Focus()
                End If
            Else
                Text10.Focus()
            End If

        Else
            ' A changed code opens FrameItemType 500 × ScrRate below Text711, with its caption
            ' cleared and its size scaled by ScrRate and ScrRate2.
            FrameItemType.Visible = True

            FrameItemType.Top = CInt(Text711.Top + (500 * ProSinMdl01.ScrRate))
            FrameItemType.Text = ""

            FrameItemType.Left = CInt(ProSinMdl01.ScrRate2 * 5200)

            FrameItemType.Height = CInt(ProSinMdl01.ScrRate * 1500)
            FrameItemType.Width = CInt(ProSinMdl01.ScrRate2 * 3800)
            ' The three options are stacked 300 × ScrRate apart, starting 300 × ScrRate below the
            ' frame top; with ScrRate 1 they sit at 300, 600 and 900 inside the 1500-high frame.
            For J = 0 To 2
                FrameItemType.Controls("OptItem" & J).Visible = True
                FrameItemType.Controls("OptItem" & J).Top = CInt(ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * J * 300)
                FrameItemType.Controls("OptItem" & J).Left = CInt(ProSinMdl01.ScrRate2 * 100)
                FrameItemType.Controls("OptItem" & J).Height = CInt(ProSinMdl01.ScrRate * 300)
                FrameItemType.Controls("OptItem" & J).Width = CInt(ProSinMdl01.ScrRate2 * 3500)
            Next
            OptItem0.Text = "1. 只改材機種類, 不用換算 !!!"
            ' The second option's label is set only for a switch between codes 1 and 2; code 1
            ' goes with CFT and code 2 with CBM, the same units Cmd25 writes into Text187.
            If ExpTableStru.PiQtMFaMea = "1" And Trim(Text711.Text) = "2" Then
                OptItem1.Text = "2. 將材積[CFT] 除[/]以 35.315  換成 CBM"
            End If
            If ExpTableStru.PiQtMFaMea = "2" And Trim(Text711.Text) = "1" Then
                OptItem1.Text = "2. 將材積[CBM] 乘[*]以 35.315  換成 CFT"
            End If
            OptItem2.Text = "3. 不做任何轉換動作 !! "

            ' Tutor mode preselects option 3, which leaves the figures untouched, and colours
            ' Cmd25 red; other Para values under TutorStatus Y or X preselect option 1, and
            ' outside TutorStatus Y or X the earlier selection is kept.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or
                   ProSinMdl01.Para = "QTAD" Then

                    OptItem2.Checked = True
                    Cmd25.ForeColor = System.Drawing.Color.Red

                Else
                    OptItem0.Checked = True
                End If
            End If

            ' Cmd25 sits directly below the frame with the same left edge and width, so its Top is
            ' the frame's Top plus its Height.
            Cmd25.Visible = True
            Cmd25.Top = FrameItemType.Top + (FrameItemType.Height)
            Cmd25.Width = FrameItemType.Width
            Cmd25.Height = (CInt(ProSinMdl01.ScrRate * 400))
            Cmd25.Left = FrameItemType.Left

            Cmd25.Text = "選好後點此按紐"

            ' The same pointer move used for ChkToDes is aimed here at Cmd25, and FlashObj2
            ' "CMD25" makes it the flashing target.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or
                   ProSinMdl01.Para = "QTAD" Then

                    pt01 = New Point(Cmd25.Left + 20, Cmd25.Top + 10)
                    pts1 = PointToScreen(pt01)
                    Screen1 = SystemInformation.VirtualScreen
                    x1 = CInt((pts1.X - Screen1.Left) * 65535 / Screen1.Width)
                    y1 = CInt((pts1.Y - Screen1.Top) * 65535 / Screen1.Height)
                    Call mouse_event(49153, x1, y1, 0, 0)

                    FlashObj2 = "CMD25"
                    TextFlash.Text = "0"

                    FlashSec = 20
                    Timer1.Interval = 200
                    Timer1.Enabled = True
                    Timer1.Start()

                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Applies the option chosen in FrameItemType, then returns to the field view with the same
    ''' tutor handling as Cmd23's unchanged path; each option is tested on its own, in the order 0,
    ''' 1, 2.
    ''' </summary>
    Private Sub Cmd25_Click(sender As Object, e As EventArgs) Handles Cmd25.Click


        FrameItemType.Visible = False
        Cmd24.Visible = False
        Cmd25.Visible = False
        Cmd25.ForeColor = System.Drawing.SystemColors.ControlText


        ' Option 1 keeps the figures and only switches the unit: Text187 shows the new code with
        ' CBM for "2" or CFT otherwise, and PiQtUseMfrt becomes MFRT rescaled according to FRTCAC
        ' and the unit.
        If OptItem0.Checked = True Then
            If Trim(Text711.Text) = "2" Then
                Text187.Text = "材積" & Text711.Text & ". CBM"
                ' With FRTCAC "1" and CBM, MFRT is multiplied by CbmToCftRate; with any other
                ' FRTCAC it is used as is.
                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * ExpTableStru.CbmToCftRate)
                Else
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * 1)
                End If
            Else
                Text187.Text = "材積" & Text711.Text & ".CFT"

                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * 1)
                Else
                    ' 0.02831657935721365 equals 1 / 35.315, the factor named in the option text,
                    ' so an MFRT of 100 becomes about 2.83.
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * 0.02831657935721365)
                End If

            End If
            ExpTableStru.PiQtMFaMea = Text711.Text

            ' The message tells the user that the total volume is only correct after going back to
            ' the main screen and reopening this form.
            MsgBox("只改材積種類, 總材積要回到主畫面, 再進來次才會正確 !!!!")

        End If

        ' Option 2 converts the figures themselves: Text117 is converted between units, then
        ' Text115 is recomputed as Text117 divided by Text116.
        If OptItem1.Checked = True Then

            ' Conversion needs a numeric, non-zero Text117 and a numeric, non-zero Text116 to
            ' divide by; otherwise the figures stay as they were, but the code and PiQtUseMfrt
            ' below are still updated.
            If IsNumeric(Text117.Text) Then

                If Not CDbl(Text117.Text) = 0 Then

                    If (ExpTableStru.PiQtMFaMea = "2" And Text711.Text = "1") Then
                        If IsNumeric(Text116.Text) Then
                            If Not CDbl(Text116.Text) = 0 Then
                                ' Text115 is computed from the already rounded Text117, so the
                                ' order matters: with CbmToCftRate 35.315, 2 CBM becomes 70.63
                                ' CFT, and with Text116 = 10, Text115 shows 7.06.
                                Text117.Text = Format(CDbl(Text117.Text) * (ExpTableStru.CbmToCftRate), "##0.0#")
                                Text115.Text = Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0#")
                            End If
                        End If
                    End If


                    If (ExpTableStru.PiQtMFaMea = "1" And Text711.Text = "2") Then

                        If IsNumeric(Text116.Text) Then
                            If Not CDbl(Text116.Text) = 0 Then
                                ' CFT to CBM keeps up to four decimals: with CftToCbmRate
                                ' 0.028317, 100 CFT becomes 2.8317, and with Text116 = 4, Text115
                                ' shows 0.7079.
                                Text117.Text = Format(CDbl(Text117.Text) * (ExpTableStru.CftToCbmRate), "#0.0###")
                                Text115.Text = Format(CDbl(Text117.Text) / CDbl(Text116.Text), "#0.0###")
                            End If
                        End If
                    End If
                End If

            End If

            ' The code is stored whether or not the figures could be converted.
            ExpTableStru.PiQtMFaMea = Text711.Text

            If Trim(ExpTableStru.PiQtMFaMea) = "2" Then
                Text187.Text = "材積" & ExpTableStru.PiQtMFaMea & ". CBM"

                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * ExpTableStru.CbmToCftRate)
                Else
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * 1)
                End If

            Else
                Text187.Text = "材積" & ExpTableStru.PiQtMFaMea & ".CFT"

                If ExpTableStru.FRTCAC = "1" Then
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT * 1)
                Else
                    ' Dividing by CbmToCftRate gives the same factor as option 1 uses when that
                    ' rate is 35.315.
                    ExpTableStru.PiQtUseMfrt = CDbl(ExpTableStru.MFRT / (ExpTableStru.CbmToCftRate))
                End If

            End If

        End If

        ' Option 3 changes nothing: the figures, PiQtMFaMea and PiQtUseMfrt all keep their values.
        If OptItem2.Checked = True Then



        End If

        ' From here on the steps repeat Cmd23's unchanged path, so any change to the field view or
        ' to step T6 has to be made in both handlers.
        Label20.Visible = False
        Text711.Visible = False
        Cmd21.Visible = True
        For J As Integer = 22 To 43
            Me.Controls("Text1" & J).Visible = True
            Me.Controls("Label1" & J).Visible = True
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                If ProSinMdl01.Para = "ODAD" Or
                   ProSinMdl01.Para = "QTAD" Then
                    If J <= 39 Then
                        Me.Controls("Text1" & J).Visible = False
                        Me.Controls("Text8" & J).Visible = True
                    End If
                    Timer1.Enabled = False
                End If
            End If
        Next

        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If ProSinMdl01.Para = "ODAD" Or
               ProSinMdl01.Para = "QTAD" Then
                LblExp17.Visible = False
                Cmd21.Enabled = False
                ChkToDes.ForeColor = System.Drawing.Color.Red

                For K = 22 To 34
                    Me.Controls("Text8" & K).ForeColor = SystemColors.WindowText
                Next
                Text835.ForeColor = Color.Red
                Text836.ForeColor = Color.Red
                Text835.Text = "接下來請你將滑鼠移到[廠牌品名不以此筆取代]"

                Text836.Text = "按紐或點 1或2 下粉紅色按紐"
                ProSinMdl01.StepTrn = "T6"
                CmdNextStep.Visible = True
                CmdNextStep.Top = Text836.Top + Text836.Height
                CmdNextStep.Left = CInt(Text836.Left + Text836.Width - ProSinMdl01.ScrRate2 * 2000)
                CmdNextStep.Height = CInt(ProSinMdl01.ScrRate * 300)
                CmdNextStep.Width = (CInt(ProSinMdl01.ScrRate2 * 2000))

                pt01 = New Point(ChkToDes.Left + 20, ChkToDes.Top + 10)
                pts1 = PointToScreen(pt01)
                Screen1 = SystemInformation.VirtualScreen
                x1 = CInt((pts1.X - Screen1.Left) * 65535 / Screen1.Width)
                y1 = CInt((pts1.Y - Screen1.Top) * 65535 / Screen1.Height)
                Call mouse_event(49153, x1, y1, 0, 0)

                FlashObj2 = "CHKTODES"
                TextFlash.Text = "0"

                FlashSec = 20
                Timer1.Interval = 200
                Timer1.Enabled = True
                Timer1.Start()

            Else
                Text10.Focus()
            End If
        Else
            Text10.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Replaces the form's fields with the item's picture; the caption tells the user to click the
    ''' picture to close it.
    ''' </summary>
    Private Sub CmdPict_Click(sender As Object, e As EventArgs) Handles CmdPict.Click
        Me.Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"
        For I = 0 To 43
            Me.Controls("Text1" & I).Visible = False
            Me.Controls("Label1" & I).Visible = False
            If I <= 19 Then
                Me.Controls("Text1" & I + 70).Visible = False
                Me.Controls("Text7" & I).Visible = False
            End If
        Next
        LblExp0.Visible = False
        LblExp1.Visible = False
        CmdJalrinex.Visible = False
        ChkToDbs.Visible = False
        ChkToDes.Visible = False
        CmdPict.Visible = False
        Cmd08.Visible = False
        CmdOdQtSt0.Visible = False
        CmdOdQtSt1.Visible = False
        CmdHelp.Visible = False
        Cmd120.Visible = False
        Cmd117.Visible = False
        Cmd118.Visible = False
        Cmd119.Visible = False
        Cmd20.Visible = False
        Cmd21.Visible = False
        Cmd22.Visible = False
        Cmd23.Visible = False
        Cmd24.Visible = False
        Cmd25.Visible = False


        ' A picture is looked for only when ExpTableStru.MON holds a non-blank value, which names
        ' the picture file.
        If Not IsDBNull(ExpTableStru.MON) AndAlso Trim(CStr(ExpTableStru.MON)) <> "" Then
            ' The previous image is disposed first, because a Bitmap loaded from a file keeps that
            ' file open until it is disposed.
            If PicItem.Image IsNot Nothing Then
                PicItem.Image.Dispose()
                PicItem.Image = Nothing
            End If
            ' Extensions are tried in the order BMP, JPG, PNG; the first file found is loaded,
            ' docked to fill the form and zoomed so its aspect ratio is kept.
            If Dir(ProSinMdl01.PictDir & Trim(CStr(ExpTableStru.MON)) & ".BMP") <> "" Then
                Dim ImageX As New Bitmap(ProSinMdl01.PictDir & Trim(CStr(ExpTableStru.MON)) & ".BMP")
                PicItem.Dock = DockStyle.Fill

                PicItem.Visible = True

                PicItem.AutoSize = True

                PicItem.SizeMode = PictureBoxSizeMode.Zoom

                PicItem.Image = ImageX
                ' PICTOPON "Y" marks the picture as being on screen.
                PICTOPON = "Y"


                PICTOPON = "Y"


            ElseIf Dir(ProSinMdl01.PictDir & Trim(CStr(ExpTableStru.MON)) & ".JPG") <> "" Then
                Dim ImageX As New Bitmap(ProSinMdl01.PictDir & Trim(CStr(ExpTableStru.MON)) & ".JPG")
                PicItem.Dock = DockStyle.Fill

                PicItem.Visible = True

                PicItem.AutoSize = True

                PicItem.SizeMode = PictureBoxSizeMode.Zoom


                PicItem.Image = ImageX
                PICTOPON = "Y"


            ElseIf Dir(ProSinMdl01.PictDir & Trim(CStr(ExpTableStru.MON)) & ".PNG") <> "" Then
                Dim ImageX As New Bitmap(ProSinMdl01.DistDir & "PICTURE\" & Trim(CStr(ExpTableStru.MON)) & ".PNG")
                PicItem.Dock = DockStyle.Fill

                PicItem.Visible = True

                PicItem.AutoSize = True

                PicItem.SizeMode = PictureBoxSizeMode.Zoom

                PicItem.Image = ImageX

            Else
                ' When no file exists, the message is shown, the controls hidden above are shown
                ' again as PicItem_Click does, and PICTOPON is set to "N".
                MsgBox("此公司編號沒有圖片 !!!")

                For I = 0 To 43
                    Me.Controls("Text1" & I).Visible = True
                    Me.Controls("Label1" & I).Visible = True
                    If I <= 19 Then
                        Me.Controls("Text1" & I + 70).Visible = True
                    End If
                Next
                LblExp0.Visible = True
                LblExp1.Visible = True
                CmdJalrinex.Visible = True
                ChkToDbs.Visible = True
                ChkToDes.Visible = True
                CmdPict.Visible = True
                Cmd08.Visible = True
                CmdOdQtSt0.Visible = True
                CmdOdQtSt1.Visible = True
                CmdHelp.Visible = True
                Cmd120.Visible = True
                Cmd119.Visible = True
                Cmd20.Visible = True
                Cmd21.Visible = True
                Text10.Focus()

                PICTOPON = "N"
            End If


        End If
    End Sub

    ''' <summary>
    ''' Closes the picture: restores the caption, hides and disposes the image so its file is
    ''' released, then shows the field controls and buttons again and focuses Text10.
    ''' </summary>
    Private Sub PicItem_Click(sender As Object, e As EventArgs) Handles PicItem.Click

        Me.Text = "官票資料添加, 修改, 刪項, 插項, 印表"

        PicItem.Visible = False
        If PicItem.Image IsNot Nothing Then
            PicItem.Image.Dispose()
            PicItem.Image = Nothing
        End If
        For I = 0 To 43
            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Label1" & I).Visible = True
            If I <= 19 Then
                Me.Controls("Text1" & I + 70).Visible = True
            End If
        Next
        LblExp0.Visible = True
        LblExp1.Visible = True
        CmdJalrinex.Visible = True
        ChkToDbs.Visible = True
        ChkToDes.Visible = True
        CmdPict.Visible = True
        Cmd08.Visible = True
        CmdOdQtSt0.Visible = True
        CmdOdQtSt1.Visible = True
        CmdHelp.Visible = True
        Cmd120.Visible = True
        Cmd119.Visible = True
        Cmd20.Visible = True
        Cmd21.Visible = True
        Text10.Focus()

    End Sub

    Private Sub Text10_MouseClick(sender As Object, e As MouseEventArgs) Handles Text10.MouseClick


    End Sub

    ''' <summary>
    ''' Each Text1x click handler stores in T1 the number after the Text1 prefix, so Text10 gives 0,
    ''' Text19 gives 9 and Text110 gives 10.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0

    End Sub

    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click

        T1 = 1

    End Sub

    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3

    End Sub

    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4

    End Sub

    Private Sub Text15_Click(sender As Object, e As EventArgs) Handles Text15.Click
        T1 = 5

    End Sub

    Private Sub Text16_Click(sender As Object, e As EventArgs) Handles Text16.Click
        T1 = 6

    End Sub

    Private Sub Text17_Click(sender As Object, e As EventArgs) Handles Text17.Click
        T1 = 7

    End Sub

    Private Sub Text18_Click(sender As Object, e As EventArgs) Handles Text18.Click
        T1 = 8

    End Sub

    Private Sub Text19_Click(sender As Object, e As EventArgs) Handles Text19.Click
        T1 = 9

    End Sub

    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click
        T1 = 10

    End Sub

    Private Sub Text111_Click(sender As Object, e As EventArgs) Handles Text111.Click
        T1 = 11

    End Sub

    Private Sub Text112_Click(sender As Object, e As EventArgs) Handles Text112.Click
        T1 = 12

    End Sub

    Private Sub Text113_Click(sender As Object, e As EventArgs) Handles Text113.Click
        T1 = 13

    End Sub

    Private Sub Text114_Click(sender As Object, e As EventArgs) Handles Text114.Click
        T1 = 14

    End Sub

    ''' <summary>
    ''' Text115 is the quotient that Cmd25 recomputes from Text117 and Text116 when option 2
    ''' converts the figures.
    ''' </summary>
    Private Sub Text115_Click(sender As Object, e As EventArgs) Handles Text115.Click
        T1 = 15

    End Sub

    Private Sub Text116_Click(sender As Object, e As EventArgs) Handles Text116.Click
        T1 = 16

    End Sub

    Private Sub Text117_Click(sender As Object, e As EventArgs) Handles Text117.Click
        T1 = 17

    End Sub

    Private Sub Text118_Click(sender As Object, e As EventArgs) Handles Text118.Click
        T1 = 18

    End Sub

    Private Sub Text119_Click(sender As Object, e As EventArgs) Handles Text119.Click
        T1 = 19

    End Sub

    Private Sub Text120_Click(sender As Object, e As EventArgs) Handles Text120.Click
        T1 = 20

    End Sub

    Private Sub Text121_Click(sender As Object, e As EventArgs) Handles Text121.Click
        T1 = 21

    End Sub

    ''' <summary>
    ''' Text122 is the first field that Cmd23 and Cmd25 show again and, in tutor mode, replace with
    ''' Text822.
    ''' </summary>
    Private Sub Text122_Click(sender As Object, e As EventArgs) Handles Text122.Click
        T1 = 22
    End Sub

    Private Sub Text123_Click(sender As Object, e As EventArgs) Handles Text123.Click
        T1 = 23

    End Sub

    Private Sub Text124_Click(sender As Object, e As EventArgs) Handles Text124.Click
        T1 = 24

    End Sub

    Private Sub Text125_Click(sender As Object, e As EventArgs) Handles Text125.Click
        T1 = 25

    End Sub

    Private Sub Text126_Click(sender As Object, e As EventArgs) Handles Text126.Click
        T1 = 26

    End Sub

    Private Sub Text127_Click(sender As Object, e As EventArgs) Handles Text127.Click
        T1 = 27

    End Sub

    Private Sub Text128_Click(sender As Object, e As EventArgs) Handles Text128.Click
        T1 = 28

    End Sub

    Private Sub Text129_Click(sender As Object, e As EventArgs) Handles Text129.Click
        T1 = 29

    End Sub

    Private Sub Text130_Click(sender As Object, e As EventArgs) Handles Text130.Click
        T1 = 30

    End Sub

    Private Sub Text131_Click(sender As Object, e As EventArgs) Handles Text131.Click
        T1 = 31

    End Sub

    Private Sub Text132_Click(sender As Object, e As EventArgs) Handles Text132.Click
        T1 = 32

    End Sub

    Private Sub Text133_Click(sender As Object, e As EventArgs) Handles Text133.Click
        T1 = 33

    End Sub

    Private Sub Text134_Click(sender As Object, e As EventArgs) Handles Text134.Click
        ' Text134 is the highest field with a click handler here, so T1 ranges from 0 to 34.
        T1 = 34

    End Sub

End Class
