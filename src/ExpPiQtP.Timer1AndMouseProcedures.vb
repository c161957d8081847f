' Runs a guided on-screen walkthrough on this form. A timer flashes instruction labels and buttons
' between blue and red while the mouse pointer is moved toward a target control, and the end of
' each round ends with a final mouse call at the target. Every pointer routine follows the same
' steps through shared ExpBrarorexA fields: pick a form-relative point pt01 from FlashObj or
' MouseClickString, convert it to screen coordinates, scale it to the 0–65535 range, and pass it
' to ExpBrarorexA.mouse_event. TextFlash holds the tick counter as text. The file also holds a
' progress-panel layout routine, a key-sending helper and an Excel test routine.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelBar As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextFlash As System.Windows.Forms.TextBox
    Friend WithEvents CmdNextPage As System.Windows.Forms.Button

    ''' <summary>
    ''' Lays out the progress panel and its label. Vertical positions and heights are multiplied by
    ''' ProSinMdl01.ScrRate and horizontal ones by ProSinMdl01.ScrRate2. The label is placed
    ''' relative to the panel's new position, so the panel must be positioned first. The bar is
    ''' reset to 0 and docked to the panel's top, so its width follows the panel's width.
    ''' </summary>
    Public Sub ShowProgressBar()
        PanelBar.Visible = True
        PanelBar.BorderStyle = BorderStyle.Fixed3D
        PanelBar.BackColor = Color.Azure
        PanelBar.Top = ProSinMdl01.ScrRate * 500
        PanelBar.Left = ProSinMdl01.ScrRate2 * 100
        PanelBar.Width = ProSinMdl01.ScrRate2 * 5000
        PanelBar.Height = ProSinMdl01.ScrRate * 2000
        ProgressBar1.Visible = True
        ProgressBar1.Width = PanelBar.Width
        ProgressBar1.Dock = DockStyle.Top
        ProgressBar1.Height = ProSinMdl01.ScrRate * 200
        ProgressBar1.Value = 0
        LabelBar.Visible = True
        LabelBar.Top = PanelBar.Top + ProSinMdl01.ScrRate * 500
        LabelBar.Left = PanelBar.Left + ProSinMdl01.ScrRate2 * 200
        LabelBar.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Builds a workbook with two text cells and a 500 by 300 picture anchored at the top-left of
    ''' cell C1, then saves it. It closes the workbook and quits Excel before releasing the COM
    ''' references.
    ''' </summary>
    Private Sub Button1OLD_Click()
        'Fro Test Only
        Dim XlApp As New Excel.Application
        Dim XlBOk As Excel.Workbook
        Dim XlWSht As Excel.Worksheet
        Dim Rng As Excel.Range

        XlBOk = XlApp.Workbooks.Add()
        XlWSht = XlBOk.Sheets(1)
        Rng = XlWSht.Cells(1, 3)

        XlWSht.Cells(1, 1) = "http://vb.net-informations.com"
        XlWSht.Cells(2, 1) = "Adding picture in Excel File"
        'Source Path Image

        XlWSht.Shapes.AddPicture("C:\0test\chk-0117sa.JPG", _
        Microsoft.Office.Core.MsoTriState.msoFalse, _
        Microsoft.Office.Core.MsoTriState.msoCTrue, _
        CSng(Rng.Left), CSng(Rng.Top), 500, 300)

        XlWSht.SaveAs("C:\0test\vbexcel.xlsx")

        XlBOk.Close()
        XlApp.Quit()

        releaseObject(XlApp)
        releaseObject(XlBOk)
        releaseObject(XlWSht)
        MsgBox("Excel file created , you can find the file c:\")

    End Sub 'Button_Click

    'Release object 
    Private Sub releaseObject(ByVal obj As Object)
        ' Any exception from the release is swallowed. GC.Collect in Finally runs whether or not
        ' the release succeeds.
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Each tick advances TextFlash by one while it is below 20, alternating colours and moving the
    ''' pointer. On the tick that finds 20, it stops the timer, sets TimerClose to "Y" and calls
    ''' MouseClickProcedore. The FlashObj blocks are checked one after another, so only the block
    ''' whose value matches acts.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If ExpBrarorexA.FlashObj = "PiQtRcdShow" = True Then
            ' TextFlash.Text is a string, so VB converts it to a number for this comparison and
            ' for the increment below.
            If TextFlash.Text < 20 Then
                TextFlash.Text = TextFlash.Text + 1
                ' With the counter going 1, 2, 3 … 20, ticks 1, 3 and 5 show blue and all later
                ' ticks show red. The flashing happens only at the start of the round.
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Or TextFlash.Text = "5" Then
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    LblExp20.Text = LblExp20.Text

                    Cmd12.ForeColor = System.Drawing.Color.Blue
                    Cmd12.Text = Cmd12.Text

                    MouseMoveProcedure()
                Else
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    LblExp20.Text = LblExp20.Text

                    Cmd12.ForeColor = System.Drawing.Color.Red
                    Cmd12.Text = Cmd12.Text

                    MouseMoveProcedure()

                End If
            Else
                LblExp20.ForeColor = System.Drawing.Color.Red
                LblExp20.Text = LblExp20.Text

                Me.Cursor = Cursors.Default
                Cmd12.Cursor = Cursors.Hand
                Cmd12.ForeColor = System.Drawing.Color.Blue
                Cmd12.Text = Cmd12.Text

                Timer1.Stop()
                Timer1.Enabled = False

                ' TimerClose is set before MouseClickProcedore runs, so anything that reads it
                ' during that call already sees "Y".
                ExpBrarorexA.TimerClose = "Y"
                MouseClickProcedore()
            End If
        End If

        If ExpBrarorexA.FlashObj = "PIPIC-7OLD" = True Then
            If TextFlash.Text < 20 Then
                TextFlash.Text = TextFlash.Text + 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    LblExp20.Text = LblExp20.Text

                    Cmd05.ForeColor = System.Drawing.Color.Blue
                    OptDocKind7.Text = OptDocKind7.Text

                    MouseMoveProcedure()
                Else
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    LblExp20.Text = LblExp20.Text

                    OptDocKind7.Text = OptDocKind7.Text


                    MouseMoveProcedure()

                End If
            Else

                Timer1.Stop()
                Timer1.Enabled = False

                ExpBrarorexA.TimerClose = "Y"
                MouseClickProcedore()

            End If
        End If

        If ExpBrarorexA.FlashObj = "CMDDOCKINDOLD" = True Then
            If TextFlash.Text < 20 Then
                TextFlash.Text = TextFlash.Text + 1
                If TextFlash.Text = "1" Or TextFlash.Text = "3" Then
                    LblExp20.ForeColor = System.Drawing.Color.Blue
                    LblExp20.Text = LblExp20.Text

                    CmdDocKind.ForeColor = System.Drawing.Color.Blue

                    MouseMoveProcedure()
                Else
                    LblExp20.ForeColor = System.Drawing.Color.Red
                    LblExp20.Text = LblExp20.Text

                    CmdDocKind.ForeColor = System.Drawing.Color.Red

                    MouseMoveProcedure()

                End If
            Else
                CmdDocKind.ForeColor = System.Drawing.Color.Red

                Timer1.Stop()
                Timer1.Enabled = False

                ExpBrarorexA.TimerClose = "Y"
                MouseClickProcedore()

            End If
        End If


    End Sub
    ''' <summary>
    ''' Chooses a target control by MouseClickString, restyles it, and sends a mouse call at a fixed
    ''' offset inside it. "InputPiQtNoCstmToQTAD" and "LodrQtNbrAdd" both aim at the same point on
    ''' Cmd115. If no case matches, pt01 keeps the point left by an earlier routine.
    ''' </summary>
    Public Sub MouseMoveClickProcedure()
        If ProSinMdl01.MouseClickString = "InputPiQtNoCstm" = True Then
            Cmd010.ForeColor = Color.Red
            ExpBrarorexA.pt01 = New Point(Cmd010.Left + 100, Cmd010.Top + 10)
        End If

        If ProSinMdl01.MouseClickString = "InputPiQtNoCstmToQTAD" = True Then
            Cmd115.ForeColor = Color.Red
            ExpBrarorexA.pt01 = New Point(Cmd115.Left + 100, Cmd115.Top + 10)
        End If

        If ProSinMdl01.MouseClickString = "PiQtRcinput" = True Then
            CmdSave.BackColor = SystemColors.Control
            ExpBrarorexA.pt01 = New Point(CmdSave.Left + 100, CmdSave.Top + 10)
        End If

        If ProSinMdl01.MouseClickString = "LodrQtNbrAdd" = True Then '讀取 輸入的數量
            Cmd115.BackColor = SystemColors.Control
            ExpBrarorexA.pt01 = New Point(Cmd115.Left + 100, Cmd115.Top + 10)
        End If

        If ProSinMdl01.MouseClickString = "PrcHiLowShow" = True Then
            CmdHiLowRtn.BackColor = SystemColors.Control
            ExpBrarorexA.pt01 = New Point(CmdHiLowRtn.Left + 100, CmdHiLowRtn.Top + 50)
        End If

        If ProSinMdl01.MouseClickString = "LodQtTextAdd" = True Then '讀取 輸入的數量
            Cmd120.BackColor = SystemColors.Control
            ExpBrarorexA.pt01 = New Point(Cmd120.Left + 30, Cmd120.Top + 10)
        End If


        ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ' Example: a point at screen X 960 on a 1920-pixel-wide screen gives 960 * 65535 / 1920 =
        ' 32767.5 before it is stored in x1.
        ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
        ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height
        ExpBrarorexA.mouse_event(32775, _
                       ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

    End Sub
    ''' <summary>
    ''' Computes and stores the scaled screen position of CmdNextPage in the shared fields.
    ''' MoveToNextStep does the same for CmdNextStep.
    ''' </summary>
    Public Sub MoveToNextPage()

        ExpBrarorexA.pt01 = New Point(CmdNextPage.Left + 30, CmdNextPage.Top + 10)
        ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
        ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height

    End Sub
    Public Sub MoveToNextStep()

        ExpBrarorexA.pt01 = New Point(CmdNextStep.Left + 30, CmdNextStep.Top + 10)
        ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
        ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height

    End Sub

    ''' <summary>
    ''' Sends a mouse call toward the current FlashObj target on every tick. In the two moving
    ''' cases, the point depends on the TextFlash counter.
    ''' </summary>
    Public Sub MouseMoveProcedure()
        Me.Cursor = Cursors.Default

        If ExpBrarorexA.FlashObj = "PIPIC-7old" = True Then
            ExpBrarorexA.pt01 = New Point(OptDocKind7.Left + 100, OptDocKind7.Top + 20)
        End If

        If ExpBrarorexA.FlashObj = "CMDDOCKINDold" = True Then
            ' Example: a counter of 1 puts the point 283 units right and down from CmdDocKind's
            ' corner. A counter of 20 gives 300 - 340 = -40, just above and left of it.
            ExpBrarorexA.pt01 = New Point(CmdDocKind.Left + 300 - TextFlash.Text * 17, CmdDocKind.Top + 300 - TextFlash.Text * 17)
        End If

        If ExpBrarorexA.FlashObj = "DGD1TOCMD05old" = True Then
            ExpBrarorexA.pt01 = New Point(Cmd05.Left - 300 + TextFlash.Text * 17, Cmd05.Top - 300 + TextFlash.Text * 16)
        End If

        ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
        ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height

        ' Passes a different first argument to mouse_event than MouseClickProcedore and
        ' MouseMoveClickProcedure do, which both use 32775.
        ExpBrarorexA.mouse_event(32769, _
         ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

    End Sub
    ''' <summary>
    ''' Runs when a flash round ends. It aims at the control for the current FlashObj and sends the
    ''' end-of-round mouse call there.
    ''' </summary>
    Public Sub MouseClickProcedore()
        If ExpBrarorexA.FlashObj = "PIPIC-7old" = True Then
            Me.Cursor = Cursors.Default
            ExpBrarorexA.pt01 = New Point(OptDocKind7.Left + 100, OptDocKind7.Top + 20)
        End If

        If ExpBrarorexA.FlashObj = "CMDDOCKIND" = True Then
            CmdDocKind.Cursor = Cursors.Hand
            ExpBrarorexA.pt01 = New Point(CmdDocKind.Left + 100, CmdDocKind.Top + 15)
        End If

        If ExpBrarorexA.FlashObj = "DGD1TOCMD05" = True Then
            Cmd05.Cursor = Cursors.Hand
            ExpBrarorexA.pt01 = New Point(Cmd05.Left + 40, Cmd05.Top + 10)
        End If

        ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
        ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
        ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
        ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height

        ExpBrarorexA.mouse_event(32775, _
        ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)

        ' Chains into a second round. It switches FlashObj to "CMDDOCKIND", shows the next
        ' instruction beside CmdDocKind, resets the counter to "0" and restarts Timer1.
        If ExpBrarorexA.FlashObj = "PIPIC-7old" = True Then
            ExpBrarorexA.FlashObj = "CMDDOCKIND"

            '-------------------

            LblExp20.Visible = True
            LblExp20.BorderStyle = BorderStyle.FixedSingle

            LblExp20.Top = CmdDocKind.Top
            LblExp20.Left = Me.Left + ProSinMdl01.ScrRate2 * 4800
            LblExp20.Height = ProSinMdl01.ScrRate * 400
            LblExp20.Text = "步驟 6 : 將滑鼠移動到 [選好後請點此一下繼續]處, 點一下 !" & vbCrLf & " "

            TextFlash.Text = "0"

            ' At 200 ms per tick, the 20-step count runs for about four seconds before the round
            ' ends.
            Timer1.Enabled = True
            Timer1.Interval = 200
            Timer1.Start()

        End If

    End Sub
    ''' <summary>
    ''' Sends F1 for code "0001" and Enter for code "0002". Any other code sends nothing.
    ''' SendKeys.Send goes to the active window.
    ''' </summary>
    Public Sub SendKeyProcedure()
        If ExpBrarorexA.SendKeyCode = "0001" = True Then

            System.Windows.Forms.SendKeys.Send("{F1}")
        End If

        If ExpBrarorexA.SendKeyCode = "0002" = True Then
            System.Windows.Forms.SendKeys.Send("{Enter}")
        End If


    End Sub
    Private Sub CmdNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextPage.Click
    End Sub

    ''' <summary>
    ''' For "PIPIC-7" or "PIPIC-7-2", hides the Next Step button, changes the target's cursor to a
    ''' hand, and sends a mouse call at CmdDocKind or CmdPrtSend respectively.
    ''' </summary>
    Private Sub CmdNextStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextStep.Click
        If ExpBrarorexA.FlashObj = "PIPIC-7" = True Then
            CmdDocKind.Cursor = Cursors.Hand
            LblExp20.ForeColor = System.Drawing.Color.Blue
            CmdNextStep.Visible = False
            CmdDocKind.Cursor = Cursors.Hand

            ExpBrarorexA.pt01 = New Point(CmdDocKind.Left + 100, CmdDocKind.Top + 15) ' for PIPIC V3.0 20160212
            ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
            ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
            ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
            ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height

            ExpBrarorexA.mouse_event(32775, _
            ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)


        End If

        '-----------------------------------------------------
        If ExpBrarorexA.FlashObj = "PIPIC-7-2" = True Then
            CmdPrtSend.Cursor = Cursors.Hand
            LblExp20.ForeColor = System.Drawing.Color.Blue
            CmdNextStep.Visible = False
            ExpBrarorexA.pt01 = New Point(CmdPrtSend.Left + 100, CmdPrtSend.Top + 15) ' for PIPIC V3.0 20160212
            ExpBrarorexA.pts1 = Me.PointToScreen(ExpBrarorexA.pt01)
            ExpBrarorexA.Screen1 = Screen.GetBounds(ExpBrarorexA.pts1)
            ExpBrarorexA.x1 = ExpBrarorexA.pts1.X * 65535 / ExpBrarorexA.Screen1.Width
            ExpBrarorexA.y1 = ExpBrarorexA.pts1.Y * 65535 / ExpBrarorexA.Screen1.Height

            ExpBrarorexA.mouse_event(32775, _
            ExpBrarorexA.x1, ExpBrarorexA.y1, 0, 0)


        End If

    End Sub

    ''' <summary>
    ''' Passes the address string to Process.Start, which opens it with the shell's default handler.
    ''' </summary>
    Private Sub BtnVideo_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://www.vendor.example/ViewVideo.aspx")
    End Sub

End Class
