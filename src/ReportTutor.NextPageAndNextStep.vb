' Runs a step-by-step on-screen tutorial on the ReportTutor form, with the shared string FlashObj
' holding the current stage. CmdNextStep_Click shows and places explanation labels and a
' navigation button, sets STEPPAGE, calls MouseMoveProcedure, and then moves FlashObj on, often to
' a stage ending in "2". CmdNextPage_Click matches those stages: it enables or recolours the next
' controls, then moves and clicks the pointer on the target button through mouse_event. Every
' pointer move first turns a form point into the 0..65535 absolute range that mouse_event needs,
' and shares pt01, pts1, Screen1, x1 and y1 as scratch fields.
Imports System
Imports ADODB
Imports ADOX
Imports VB = Microsoft.VisualBasic
Imports ADODB.Recordset
Imports Microsoft.VisualBasic.Compatibility
Imports ADOX.DataTypeEnum
Imports ADOX.Table
Imports JRO
Imports JRO.JetEngine
Imports System.Type
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports FLSPrinter
Imports System.Reflection.Missing
Imports Microsoft.Office.Core

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only stores the absolute coordinates of a point inside CmdNextPage in x1 and y1. It moves
    ''' nothing itself.
    ''' </summary>
    Sub MoveToNextPage()

        'MOVE CURSOR TO NEXT PAGE
        pt01 = New Point(CmdNextPage.Left + 30, CmdNextPage.Top + 10)
        ' The point is built from the button's Left and Top, which are container coordinates, and
        ' is then converted as form client coordinates. The target therefore lands on the button
        ' only while the button sits directly on the form.
        pts1 = Me.PointToScreen(pt01)
        ' Uses the bounds of the single screen that holds the point, with no offset subtracted.
        ' The click handlers instead use the virtual screen and subtract its Left and Top.
        Screen1 = Screen.GetBounds(pts1)
        ' Worked example: a point at X 960 on a 1920-wide screen gives 960 * 65535 / 1920, about
        ' 32767, which is mid-screen in mouse_event units.
        x1 = (pts1.X * 65535) / Screen1.Width
        y1 = (pts1.Y * 65535) / Screen1.Height
    End Sub

    ''' <summary>
    ''' Same calculation as MoveToNextPage, aimed 30 by 10 pixels into CmdNextStep. It also leaves
    ''' its result only in x1 and y1.
    ''' </summary>
    Sub MoveToNextStep()

        pt01 = New Point(CmdNextStep.Left + 30, CmdNextStep.Top + 10)
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        x1 = (pts1.X * 65535) / Screen1.Width
        y1 = (pts1.Y * 65535) / Screen1.Height
    End Sub


    ''' <summary>
    ''' Each If tests FlashObj separately rather than through ElseIf. A stage set inside one block
    ''' is matched again by any later block that tests the same value.
    ''' </summary>
    Private Sub CmdNextPage_Click(sender As Object, e As EventArgs) Handles CmdNextPage.Click


        '-------------------------------------------------------------------------------------- 
        Dim i As Integer
        '-------------------------------------------------------------------------------------- 

        If FlashObj = "start" Then

            ' The "start" stage only calls these two routines. It does no pointer movement here.
            CopyPicture()

            ChkFaCstmlist()

        End If


        ' This is the stage that CmdNextStep_Click sets after the PI branch of "InputPiQtNoCstm".
        ' The user is steered to Cmd010.
        If FlashObj = "InputPiQtNoCstm2" Then

            Cmd010.Enabled = True

            ' Control names are built by concatenation, so i = 3 looks up "LblExp3". All ten names
            ' LblExp0 to LblExp9 must exist on the form.
            For i = 0 To 9
                Me.Controls("LblExp" & i).ForeColor = Color.Blue
            Next
            Text30.ForeColor = SystemColors.WindowText
            Text31.ForeColor = SystemColors.WindowText

            Cmd010.ForeColor = Color.Red

            pt01 = New Point(Cmd010.Left + 100, Cmd010.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            ' The virtual screen covers every monitor, so its Left and Top can be negative when a
            ' monitor sits left of or above the primary one.
            Screen1 = SystemInformation.VirtualScreen
            ' Worked example: with a virtual screen Left of -1920 and Width of 3840, a point at X
            ' 100 gives (100 + 1920) * 65535 / 3840, about 34474.
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

            ' &HC007 combines the virtual-desk, absolute, move, left-down and right-down flags of mouse_event.
            ' x1 and y1 must already be scaled to 0..65535.
            mouse_event(&HC007, x1, y1, 0, 0)

        End If

        ' This stage follows "PiQtRcinput" in CmdNextStep_Click. It resets the LblExp colours and
        ' steers the pointer to CmdSave.
        If FlashObj = "PiQtRcinput2" Then

            CmdSave.Enabled = True

            LblExp20.ForeColor = Color.Blue

            For i = 0 To 9
                Me.Controls("LblExp" & i).ForeColor = SystemColors.ControlText
            Next
            CmdSave.BackColor = SystemColors.Control

            pt01 = New Point(CmdSave.Left + 100, CmdSave.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = SystemInformation.VirtualScreen
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

            mouse_event(&HC007, x1, y1, 0, 0)

        End If


        '-----------------------
        If FlashObj = "LodrQtNbrAdd" Then

            ' The pointer aims 100 pixels right and 10 down from the top-left of Cmd115.
            Cmd115.BackColor = SystemColors.Control

            pt01 = New Point(Cmd115.Left + 100, Cmd115.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = SystemInformation.VirtualScreen
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

            mouse_event(&HC007, x1, y1, 0, 0)

        End If
        '-----------------------

        If FlashObj = "PrcHiLowShow2" Then

            ' This block and the "PrcHiLowShow" block below do the same thing: they restore the
            ' colour and click into CmdHiLowRtn.
            CmdHiLowRtn.BackColor = SystemColors.Control

            pt01 = New Point(CmdHiLowRtn.Left + 20, CmdHiLowRtn.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = SystemInformation.VirtualScreen
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

            mouse_event(&HC007, x1, y1, 0, 0)

        End If

        ' Sets the shared PIQT, Para and Cmd0Trn values before InputPiQtNoCstm runs, so that
        ' routine sees the quote ("QT") settings.
        If FlashObj = "CREATEQT" Then

            PIQT = "QT" : Para = "QTAD" : Cmd0Trn = "1"

            InputPiQtNoCstm()

        End If
        '------------------------------------------------------------------------------------------------
        If FlashObj = "PrcHiLowShow" Then

            CmdHiLowRtn.BackColor = SystemColors.Control

            pt01 = New Point(CmdHiLowRtn.Left + 20, CmdHiLowRtn.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = SystemInformation.VirtualScreen
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

            mouse_event(&HC007, x1, y1, 0, 0)

        End If

        ' Every path through this stage ends on Cmd120. One case is skipped: PiQtItemTrn is 1 and
        ' PIQT is neither "PI" nor "QT", and then nothing happens.
        If FlashObj = "LodQtTextAdd2" Then

            If PiQtItemTrn = 1 Then

                ' Only the PI case enables the status buttons, check boxes and commands before the
                ' pointer moves.
                If PIQT = "PI" Then

                    CmdOdQtSt0.Enabled = True
                    CmdOdQtSt1.Enabled = True

                    ChkToDbs.Enabled = True
                    ChkToDes.Enabled = True
                    Cmd120.Enabled = True

                    Cmd20.Enabled = True
                    Cmd21.Enabled = True
                    Cmd119.Enabled = True

                    pt01 = New Point(Cmd120.Left + 20, Cmd120.Top + 10)
                    pts1 = Me.PointToScreen(pt01)
                    Screen1 = SystemInformation.VirtualScreen
                    x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
                    y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

                    mouse_event(&HC007, x1, y1, 0, 0)
                End If

                If PIQT = "QT" Then

                    pt01 = New Point(Cmd120.Left + 20, Cmd120.Top + 10)
                    pts1 = Me.PointToScreen(pt01)
                    Screen1 = SystemInformation.VirtualScreen
                    x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
                    y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

                    mouse_event(&HC007, x1, y1, 0, 0)


                End If

            Else
                pt01 = New Point(Cmd120.Left + 20, Cmd120.Top + 10)
                pts1 = Me.PointToScreen(pt01)
                Screen1 = SystemInformation.VirtualScreen
                x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
                y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

                mouse_event(&HC007, x1, y1, 0, 0)

            End If

        End If

        ' Cmd120 must be enabled before the pointer lands on it, otherwise the simulated click has
        ' no effect.
        If FlashObj = "CHKTODES" Then

            Cmd120.Enabled = True

            pt01 = New Point(Cmd120.Left + 20, Cmd120.Top + 10)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = SystemInformation.VirtualScreen
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height

            mouse_event(&HC007, x1, y1, 0, 0)

        End If

        ' Stores the shared Para and Cmd0Trn values and opens ExpPkReport. The handler then ends,
        ' skipping any later checks.
        If FlashObj = "GOTOPKADD" Then

            Para = "PKAD"


            Cmd0Trn = "1"

            ExpPkReport.Show() : Exit Sub

        End If


    End Sub

    ''' <summary>
    ''' Advances the tutorial by one stage per click. It lays out the explanation and the next
    ''' button, then records the next stage in FlashObj or TextFlash.
    ''' </summary>
    Private Sub CmdNextStep_Click(sender As Object, e As EventArgs) Handles CmdNextStep.Click

        Dim i As Integer

        '-----------------------------------------------------------------------------------

        If FlashObj = "InputPiQtNoCstm" Then

            ' When PIQT is not "PI", this stage does nothing and FlashObj stays unchanged.
            If PIQT = "PI" Then

                LblExp20.ForeColor = Color.Blue

                For i = 0 To 9
                    Me.Controls("LblExp" & i).ForeColor = Color.Red
                Next

                CmdNextStep.Visible = False

                'MOVE CURSOR TO NEXT PAGE
                CmdNextPage.Visible = True


                CmdNextPage.Visible = True
                ' Places CmdNextPage directly below LblExp9. Sizes are scaled: heights use ScrRate
                ' and widths use ScrRate2.
                CmdNextPage.Top = LblExp9.Top + LblExp9.Height
                CmdNextPage.Height = ScrRate * 300
                CmdNextPage.Width = ScrRate2 * 2000

                'setp move call
                STEPPAGE = "MOVETONEXTPAGE"
                MouseMoveProcedure()
                ' FlashObj changes only after MouseMoveProcedure returns. The later If tests check
                ' other values, so this click runs no further stage.
                FlashObj = "InputPiQtNoCstm2"
            End If

        End If

        If FlashObj = "PiQtRcinput" Then

            LblExp20.Visible = True

            LblExp20.BackColor = Color.White
            LblExp20.ForeColor = Color.Red
            LblExp20.BorderStyle = BorderStyle.FixedSingle

            LblExp20.Top = Label36.Top
            LblExp20.Left = Label39.Left + ScrRate2 * 100
            LblExp20.Height = ScrRate * 1000
            LblExp20.Width = ScrRate2 * 3000
            ' Names come from concatenation, so i = 0 to 2 gives Label30 to Label32. In the later
            ' loops, i = 16 gives "Text316", not a name in the thirties.
            For i = 0 To 2
                Me.Controls("Label3" & i).ForeColor = Color.Red
            Next
            For i = 3 To 32
                Me.Controls("Label3" & i).ForeColor = SystemColors.ControlText
            Next
            Label36.Visible = False

            Label37.Visible = True
            Label38.Visible = True
            Label39.Visible = True

            For i = 0 To 2
                Me.Controls("Text3" & i).BackColor = Color.White
                Me.Controls("Text3" & i).ForeColor = Color.Red
            Next

            For i = 4 To 5
                Me.Controls("Text3" & i).BackColor = Color.White
                Me.Controls("Text3" & i).ForeColor = SystemColors.WindowText
            Next
            For i = 7 To 8
                Me.Controls("Label3" & i).ForeColor = Color.Red
                Me.Controls("Text3" & i).BackColor = Color.White
                Me.Controls("Text3" & i).ForeColor = Color.Red
            Next

            Text39.BackColor = Color.White
            Text39.ForeColor = SystemColors.WindowText

            For i = 16 To 19
                Me.Controls("Text3" & i).BackColor = Color.White
                Me.Controls("Text3" & i).ForeColor = SystemColors.WindowText
            Next

            LblExp20.Text = "2. [客戶電腦檔名][國家電腦檔名]及[兩個匯率]是必要項目, 一定要填. 務請你看清礎 1,2,3 欄的禁用符號 !!"

            CmdNextStep.Visible = False

            'MOVE CURSOR TO NEXT PAGE
            CmdNextPage.Visible = True
            ' The button's height is ScrRate * 300 and it is placed that same distance above
            ' LblExp20, so its bottom touches the label's top edge.
            CmdNextPage.Top = LblExp20.Top - ScrRate * 300
            ' The button's width is ScrRate2 * 2000, and subtracting that width aligns its right
            ' edge with the right edge of LblExp20.
            CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 2000
            CmdNextPage.Height = ScrRate * 300
            CmdNextPage.Width = ScrRate2 * 2000

            'setp move call
            STEPPAGE = "MOVETONEXTPAGE"
            MouseMoveProcedure()
            FlashObj = "PiQtRcinput2"

        End If

        If FlashObj = "PrcHiLowShow" Then


            ' The sub-stages are tested in the order T3, T2, T1. T1 sets T2, and T2 sets T3, only
            ' after the later stage's test has already run, so one click advances one sub-stage.
            ' Reversing the order would chain all three in a single click.
            If TextFlash.Text = "T3" Then

                LblExp20.Visible = True

                LblExp20.BackColor = Color.White
                LblExp20.ForeColor = Color.Red

                LblExp20.Top = Label425.Top - ScrRate * 600
                LblExp20.Left = Label425.Left
                LblExp20.Height = ScrRate * 600
                LblExp20.Width = ScrRate2 * 6000

                LblExp20.Text = "1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf & _
                                "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf & vbCrLf & _
                                "2. 上面那些粉色的欄位就是你最後報給這個客戶的資訊, 是會即時更新的[Real Time Update]. !  " & vbCrLf & _
                                "   下面那 4  個粉色的欄位就是由上面的粉色欄位調下來的. 這四個欄位是會傳遞到下一個畫面去的.  " & vbCrLf & vbCrLf & _
                                    "3. 系統可提供到五家工廠的資訊供你參考及選擇, 這些工廠的資料也會根據你在下一畫面輸入的資料做即時更新的. " & vbCrLf

                CmdNextStep.Visible = False

                'MOVE CURSOR TO NEXT PAGE
                CmdNextPage.Visible = True
                CmdNextPage.Top = LblExp20.Top + LblExp20.Height
                CmdNextPage.Height = ScrRate * 300
                CmdNextPage.Width = ScrRate2 * 2000

                'setp move call
                STEPPAGE = "MOVETONEXTPAGE"
                MouseMoveProcedure()
                FlashObj = "PrcHiLowShow2"
            End If

            ' T2 repeats the first explanation and adds a second paragraph. It then moves
            ' CmdNextStep back under the enlarged label so the user clicks once more.
            If TextFlash.Text = "T2" Then

                If PiQtItemTrn = 1 Then


                    If PIQT = "PI" Then

                        CmdNextStep.Visible = False


                        LblExp20.Visible = True

                        LblExp20.BackColor = Color.White
                        LblExp20.ForeColor = Color.Red

                        'new logic
                        LblExp20.Top = Label425.Top - ScrRate * 600
                        LblExp20.Left = Label425.Left
                        LblExp20.Height = ScrRate * 600
                        LblExp20.Width = ScrRate2 * 6000

                        LblExp20.Text = "1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf & _
                                        "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf & vbCrLf & _
                                        "2. 上面那些粉色的欄位就是你最後報給這個客戶的資訊, 是會即時更新的[Real Time Update]. !  " & vbCrLf & _
                                        "   下面那 4  個粉色的欄位就是由上面的粉色欄位調下來的. 這四個欄位是會傳遞到下一個畫面去的.  " & vbCrLf


                        CmdNextStep.Visible = True
                        CmdNextStep.Top = LblExp20.Top + LblExp20.Height
                        ' The subtraction matches the button width of ScrRate2 * 3000, so the
                        ' button's right edge lines up with the label's right edge.
                        CmdNextStep.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                        CmdNextStep.Height = ScrRate * 300
                        CmdNextStep.Width = ScrRate2 * 3000

                        STEPPAGE = "MOVETONEXTSTEP"
                        MouseMoveProcedure()
                        ' Only TextFlash changes here. FlashObj stays "PrcHiLowShow", so the next
                        ' click comes back into this block and reaches the T3 branch.
                        TextFlash.Text = "T3"
                    End If

                    ' For quotes at this sub-stage, nothing is laid out and TextFlash is not
                    ' advanced.
                    If PIQT = "QT" Then
                    End If

                End If

            End If

            ' T1 is the first sub-stage. It shows only the first explanation paragraph and
            ' advances TextFlash to T2 for the next click.
            If TextFlash.Text = "T1" Then

                If PiQtItemTrn = 1 Then

                    If PIQT = "PI" Then

                        LblExp20.Visible = True

                        LblExp20.BackColor = Color.White
                        LblExp20.ForeColor = Color.Red

                        'new logic
                        LblExp20.Top = Label425.Top - ScrRate * 600
                        LblExp20.Left = Label425.Left
                        LblExp20.Height = ScrRate * 600
                        LblExp20.Width = ScrRate2 * 6000

                        LblExp20.Text = "1. 這個畫面是你在正式輸入內容之前, 給你參考的資訊. 如果都是空白, 表示這是一筆新的資料. 總資料庫 [產品擋] 沒有 !!  " & vbCrLf & _
                                        "   你不用擔心, 在下個畫面輸入資料存檔後, 就會灌進總資料庫[產品擋] 了. " & vbCrLf

                        CmdNextStep.Visible = True
                        CmdNextStep.Top = LblExp20.Top + LblExp20.Height
                        CmdNextStep.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 3000
                        CmdNextStep.Height = ScrRate * 300
                        CmdNextStep.Width = ScrRate2 * 3000

                        STEPPAGE = "MOVETONEXTSTEP"
                        MouseMoveProcedure()
                        TextFlash.Text = "T2"

                    End If

                    If PIQT = "QT" Then
                    End If

                End If

            End If

        End If

        ' This stage hands all work to LodQtTextAddpara2Ad and ends the handler.
        If FlashObj = "LodQtTextAdd" Then


            LodQtTextAddpara2Ad()

            Exit Sub

        End If

    End Sub



End Class
