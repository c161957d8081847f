' Runs a scripted tutorial on the ReportTutor form. It moves the real mouse pointer to chosen
' controls and sometimes clicks them, sends keystrokes, opens per-step HTML help and fills the
' record fields with sample data. Mode strings such as MouseClickString, FlashObj, STEPPAGE,
' SendKeyCode, HelpCode and Para select what each method does. The shared pt01, pts1, Screen1, x1
' and y1 carry the target from form coordinates to screen coordinates and then to absolute mouse
' units. If no mode matches, a mouse method reuses whatever pt01 an earlier call left behind.
Imports System.Data.OleDb
Imports ADODB
Imports System.Windows.forms.DataGridView
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Media
Imports System.Drawing.Drawing2D
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks a click target from MouseClickString, clicks it, and recolours it first: Cmd010 and
    ''' Cmd115 get a red caption, while CmdSave, Cmd115 and Cmd120 have their back colour reset to
    ''' the normal control colour.
    ''' </summary>
    Public Sub MouseMoveClickProcedure()
        If MouseClickString = "InputPiQtNoCstm" Then
            Cmd010.ForeColor = Color.Red
            pt01 = New Point(Cmd010.Left + 100, Cmd010.Top + 10)
        End If
        If MouseClickString = "InputPiQtNoCstmToQTAD" Then
            Cmd115.ForeColor = Color.Red
            pt01 = New Point(Cmd115.Left + 100, Cmd115.Top + 10)
        End If
        If MouseClickString = "PiQtRcinput" Then
            CmdSave.BackColor = SystemColors.Control
            pt01 = New Point(CmdSave.Left + 100, CmdSave.Top + 10)
        End If
        If MouseClickString = "LodrQtNbrAdd" Then
            Cmd115.BackColor = SystemColors.Control
            pt01 = New Point(Cmd115.Left + 100, Cmd115.Top + 10)
        End If
        If MouseClickString = "LodQtTextAdd" Then
            Cmd120.BackColor = SystemColors.Control
            pt01 = New Point(Cmd120.Left + 30, Cmd120.Top + 10)
        End If

        ' pt01 is built from control Left/Top values, so it is treated as a point in the form's
        ' client area and converted to screen pixels before scaling.
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Windows.Forms.SystemInformation.VirtualScreen
        ' Win32 absolute mouse coordinates run 0 to 65535 across the virtual desktop. For example, a point
        ' at X 960 on a single 1920-wide screen gives 960 * 65535 / 1920, about 32767.
        x1 = (pts1.X - Screen1.Left) * 65535 / Screen1.Width
        y1 = (pts1.Y - Screen1.Top) * 65535 / Screen1.Height
        ' 49159 is MOUSEEVENTF_VIRTUALDESK | ABSOLUTE | MOVE | LEFTDOWN | LEFTUP, so the pointer moves to the
        ' target on any monitor and clicks it in one call.
        mouse_event(49159, x1, y1, 0, 0)

    End Sub
    ''' <summary>
    ''' Moves the pointer without clicking and can be called repeatedly. The FlashObj checks run
    ''' first and a matching STEPPAGE check runs last, so a STEPPAGE target overrides any FlashObj
    ''' target.
    ''' </summary>
    Public Sub MouseMoveProcedure()
        Cursor = Cursors.Default
        If FlashObj = "PrcHiLowShow" Then
            CmdHiLowRtn.Cursor = Cursors.Hand
            If PiQtItemTrn = 1 Then
                pt01 = New Point(CmdHiLowRtn.Left + 20, CmdHiLowRtn.Top + 30)
            Else
                ' TextFlash.Text is converted to a number implicitly, and a non-numeric value
                ' throws. The point starts 300 pixels up and left of the button and closes in as
                ' the count rises: at 10 it is 130 left and 140 above, and near 18 it reaches the
                ' button.
                pt01 = New Point(CmdHiLowRtn.Left - 300 + TextFlash.Text * 17, CmdHiLowRtn.Top - 300 + TextFlash.Text * 16)
            End If
        End If
        If FlashObj = "PiQtRcdShow" Then
            Cursor = Cursors.WaitCursor
            ' Here the start is 300 pixels left but 300 below Cmd12, rising by 13 per step, so at
            ' 10 it is 170 below.
            pt01 = New Point(Cmd12.Left - 300 + TextFlash.Text * 17, Cmd12.Top + 300 - TextFlash.Text * 13)
        End If
        If FlashObj = "RCRDITEMSEEK2" Then
            pt01 = New Point(TxtNbr4.Left + 30, TxtNbr4.Top + 10)
        End If
        If FlashObj = "DGD1GOTFOCUS" Then
            ' Aims just under the column headers, which is inside the grid's first data row.
            pt01 = New Point(DGd1.RowHeadersWidth + 100, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If

        If FlashObj = "DGD1TOCMD05" Then
            pt01 = New Point(Cmd05.Left - 300 + TextFlash.Text * 17, Cmd05.Top - 300 + TextFlash.Text * 16)
        End If

        If STEPPAGE = "MOVETONEXTSTEP" Then
            pt01 = New Point(CmdNextStep.Left + 30, CmdNextStep.Top + 10)
        End If
        If STEPPAGE = "MOVETONEXTPAGE" Then
            pt01 = New Point(CmdNextPage.Left + 30, CmdNextPage.Top + 10)
        End If

        pts1 = Me.PointToScreen(pt01)
        Screen1 = Windows.Forms.SystemInformation.VirtualScreen
        x1 = (pts1.X - Screen1.Left) * 65535 / Screen1.Width
        y1 = (pts1.Y - Screen1.Top) * 65535 / Screen1.Height
        ' 49153 is MOUSEEVENTF_VIRTUALDESK | ABSOLUTE | MOVE, so the pointer only moves and nothing is clicked.
        mouse_event(49153, x1, y1, 0, 0)

    End Sub
    ''' <summary>
    ''' Clicks the same targets that MouseMoveProcedure slides toward, using the points where those
    ''' slides end, such as Cmd05.Left + 40.
    ''' </summary>
    Public Sub MouseClickProcedure()
        If FlashObj = "PrcHiLowShow" Then
            Cursor = Cursors.Default
            pt01 = New Point(CmdHiLowRtn.Left + 20, CmdHiLowRtn.Top + 20)
        End If

        If FlashObj = "PiQtRcdShow" Then
            pt01 = New Point(Cmd12.Left + 40, Cmd12.Top + 20)
        End If

        If FlashObj = "DGD1GOTFOCUS" Then
            Cursor = Cursors.Default
            pt01 = New Point(DGd1.RowHeadersWidth + 100, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If
        If FlashObj = "DGD1TOCMD05" Then
            Cmd05.Cursor = Cursors.Hand
            pt01 = New Point(Cmd05.Left + 40, Cmd05.Top + 10)
        End If
        ' Same scaling to the 0 to 65535 range as the methods above.
        pts1 = Me.PointToScreen(pt01)
        Screen1 = Windows.Forms.SystemInformation.VirtualScreen
        x1 = (pts1.X - Screen1.Left) * 65535 / Screen1.Width
        y1 = (pts1.Y - Screen1.Top) * 65535 / Screen1.Height
        mouse_event(49159, x1, y1, 0, 0)

    End Sub
    ''' <summary>
    ''' SendKeys.Send delivers the key to whichever control has focus. Any code other than "0001" or
    ''' "0002" does nothing.
    ''' </summary>
    Public Sub SendKeyProcedure()
        If SendKeyCode = "0001" Then
            SendKeys.Send("{F1}")
        End If
        If SendKeyCode = "0002" Then
            SendKeys.Send("{Enter}")
            ' Only the "ODQTRCD" case copies ShowOrNo01 into BB1 after Enter is sent.
            If TxtR1Show = "ODQTRCD" Then
                BB1 = ShowOrNo01
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stops Timer1 and sets TimerClose before opening help, so the tutorial pauses even if
    ''' HelpCode matches no page.
    ''' </summary>
    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        Timer1.Stop()
        Timer1.Enabled = False
        TimerClose = "Y"
        ' "CN" selects one help folder tree and any other Version selects the other.
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        If HelpCode = "InputPiQtNoCstm" Then
            Text30.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI01.HTM"
            ' Dir returns an empty string when the file is missing, so the user gets a message box
            ' instead of a help window.
            If Trim(Dir(sHelpFile, vbNormal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "PiQtRcinput" Then
            Text30.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI02.HTM"
            If Trim(Dir(sHelpFile, vbNormal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "LodrQtNbrAdd" Then
            Text10.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI03.HTM"
            If Trim(Dir(sHelpFile, vbNormal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "PrcHiLowShow" Then
            Text60.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI04.HTM"
            If Trim(Dir(sHelpFile, vbNormal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If
        If HelpCode = "LodQtTextAdd" Then
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI05.HTM"
            If Trim(Dir(sHelpFile, vbNormal)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !")
            Else
                Help.ShowHelp(LblHelp, sHelpFile)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills the record form with fixed sample values. When Para is neither "ODAD" nor "QTAD",
    ''' Text30 keeps its current text.
    ''' </summary>
    Public Sub TuTorPiQtRcFields()
        If Para = "ODAD" Then
            Text30.Text = "PIC-PITEST"
        End If
        If Para = "QTAD" Then
            Text30.Text = "PIC-QTTEST"
        End If
        Text31.Text = "TEST"
        Text32.Text = "KUWAIT"
        ' Today() is turned into text using the current culture's short date format.
        Text33.Text = Today()
        Text34.Text = "C&F KUWAIT"
        Text35.Text = ""
        Text36.Text = "US$"
        Text37.Text = "30.4"
        Text38.Text = "30.4"
        Text39.Text = "1.2"
        Text310.Text = "0"
        Text311.Text = "2"
        Text312.Text = ""
        Text313.Text = "4"
        Text314.Text = "SIMON"
        Text315.Text = "CINDY"
        Text316.Text = "TEST CO., LTD."
        Text317.Text = "P.O BOX 2578"
        Text318.Text = "KUWAIT"
        ' Text319 also depends on Version, matching the help folder choice above.
        If Version = "CN" Then
            Text319.Text = "2"
        Else
            Text319.Text = "1"
        End If
        Text320.Text = ""
        Text331.Text = "Y"
    End Sub

End Class
