' Drives the form's guided walkthrough and its navigation buttons. A shared FlashObj string picks
' the step: MouseClickProcedore moves the real cursor to a button or grid for that step and clicks
' it, and CmdNextPage_Click checks the same string to decide what to do next. The two help buttons
' open a version-specific MHT help file and then put focus back on the checked item option.
' Cmd20_Click hides the item detail fields, then either searches for items, switches to
' item-choosing mode or returns to the EXPALL form.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports ADODB

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets pt01 in form client coordinates from the current FlashObj step. If no step matches, the
    ''' last pt01 is reused. Only MOVETOCMD20 clears FlashObj, so the other steps can fire again.
    ''' </summary>
    Public Sub MouseClickProcedore()
        If FlashObj = "PiQtRcdShow" Then
            pt01 = New System.Drawing.Point(Cmd12.Left + 40, Cmd12.Top + 20)
        End If
        If FlashObj = "DGD1GOTFOCUS" Then
            Cursor = Cursors.Default
            pt01 = New System.Drawing.Point(DGd1.RowHeadersWidth + 100, DGd1.Top + DGd1.ColumnHeadersHeight + 5)
        End If
        If FlashObj = "MOVETOCMD20" Then
            Cursor = Cursors.Default
            Cmd20.Cursor = Cursors.Hand
            pt01 = New System.Drawing.Point(Cmd20.Left + 20, Cmd20.Top + 20)
            FlashObj = ""
        End If
        If FlashObj = "MOVETOCMD21" Then
            Cursor = Cursors.Default
            Cmd21.Cursor = Cursors.Hand
            pt01 = New System.Drawing.Point(Cmd21.Left + 100, Cmd21.Top + 5)
        End If
        If FlashObj = "PKITEMINPUT" Then
            pt01 = New System.Drawing.Point(CmdItemType.Left + 40, CmdItemType.Top + 20)
        End If
        If FlashObj = "OPTITEMCHOOSE" Then
            pt01 = New System.Drawing.Point(CmdItemType.Left + 40, CmdItemType.Top + 20)
        End If
        ' Win32 absolute mouse input uses 0 to 65535 across the screen, so the screen pixel is
        ' scaled to that range. For example, X = 960 on a 1920-wide screen gives 960 * 65535 /
        ' 1920 = 32767.5, which CInt rounds to 32768.
        pts1 = PointToScreen(pt01)
        Screen1 = Screen.GetBounds(pts1)
        x1 = CInt((pts1.X * 65535) / Screen1.Width)
        y1 = CInt((pts1.Y * 65535) / Screen1.Height)
        ' &H8007 combines the absolute, move, left-down and left-up flags, so one call moves the
        ' cursor and left-clicks at that point.
        mouse_event(&H8007, x1, y1, 0, 0)
    End Sub

    Public Sub SendKeyProcedure()
        ' SendKeys.Send puts the key into the focused window's input queue, so it only acts once
        ' messages are processed.
        If SendKeyCode = "0001" Then System.Windows.Forms.SendKeys.Send("{F1}") ' 「SendKeyCode = F1 -> (顯示) 說明檔 及 (顯示) PPT檔」
        If SendKeyCode = "0002" Then System.Windows.Forms.SendKeys.Send("{ENTER}") ' 「SendKeyCode = Enter-> (顯示) PPT檔」
    End Sub

    Private Sub Cmd120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd120.Click
        ' The CN version reads help from the EXPCHS folder and every other version reads from
        ' EXPCHT.
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        ' ( action 004 data ) 
        sHelpFile = sStartupPath & "\08PKADD\1PI20171117.MHT"
        ' Dir returns an empty string when the file does not exist, so a message is shown instead
        ' of opening the help file.
        If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
            MsgBox("請到我們的網站: https://www.softwarehouse.example 去下載新的操作說明檔 !")
        Else
            Help.ShowHelp(LblHelp, sHelpFile)
        End If
        ' Returns focus to whichever item option is checked. If more than one were checked, the
        ' last one in this order would keep focus.
        If OptItem0.Checked = True Then OptItem0.Focus()
        If OptItem1.Checked = True Then OptItem1.Focus()
        If OptItem2.Checked = True Then OptItem2.Focus()
        If OptItem3.Checked = True Then OptItem3.Focus()
        If OptItem4.Checked = True Then OptItem4.Focus()
        If OptItem5.Checked = True Then OptItem5.Focus()
        If OptItem6.Checked = True Then OptItem6.Focus()
        If OptItem7.Checked = True Then OptItem7.Focus()
        If OptItem8.Checked = True Then OptItem8.Focus()
    End Sub

    ''' <summary>
    ''' Works the same as Cmd120_Click but opens a different help file in the same folder.
    ''' </summary>
    Private Sub Cmd119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd119.Click
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        ' ( action 004 data ) 
        sHelpFile = sStartupPath & "\08PKADD\PI20171117INV.MHT"
        If Trim(Dir(sHelpFile, FileAttribute.Normal)) = "" Then
            MsgBox("請到我們的網站: https://www.softwarehouse.example 去下載新的操作說明檔 !")
        Else
            Help.ShowHelp(LblHelp, sHelpFile)
        End If
        If OptItem0.Checked = True Then OptItem0.Focus()
        If OptItem1.Checked = True Then OptItem1.Focus()
        If OptItem2.Checked = True Then OptItem2.Focus()
        If OptItem3.Checked = True Then OptItem3.Focus()
        If OptItem4.Checked = True Then OptItem4.Focus()
        If OptItem5.Checked = True Then OptItem5.Focus()
        If OptItem6.Checked = True Then OptItem6.Focus()
        If OptItem7.Checked = True Then OptItem7.Focus()
        If OptItem8.Checked = True Then OptItem8.Focus()
    End Sub

    Private Sub Cmd20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd20.Click
        ' Loops Lti from 0 through 7 and builds control names by joining text and a number. For
        ' example, Lti = 3 hides Label23, Text23 and Label1103, since "Label1" & 103 gives
        ' "Label1103".
        Lti = 0
        Do
            Me.Controls("Label2" & Lti).Visible = False
            Me.Controls("Text2" & Lti).Visible = False
            LblExp0.Visible = False
            Me.Controls("Label1" & Lti + 100).Visible = False
            Lti = Lti + 1
        Loop Until Lti > 7
        If Trim(Text20.Text) <> "" Then
            ' A search runs only when Text20 and at least one of Text21 to Text25 contain text. T1
            ' is reset to 0 just before PiItemFind.
            If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                T1 = 0
                PiItemFind()
            Else
                ' From AD or IN mode the form switches to AM and opens item choosing. In any other
                ' mode it closes the connection and returns to EXPALL.
                If Para2 = "AD" Or Para2 = "IN" Then
                    Para2 = "AM"
                    OperMode = "AM"
                    PkItemChoose()
                Else
                    CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Show()
                End If
            End If
        Else
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                PkItemChoose()
            Else
                CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub

    Private Sub CmdNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextPage.Click
        ' Each FlashObj value gets its own branch here. MOVETOCMD21 shows the return button and
        ' Cmd21, then clicks onto Cmd21 through MouseClickProcedore.
        If FlashObj = "GOTOPKADD" Then
            Timer1.Enabled = False
            DelePICPITESTPkg()
        End If
        If FlashObj = "PINBRCHS" Then
            PkaddItemValue()
        End If
        If FlashObj = "MOVETOCMD21" Then
            CmdReturn3.Visible = True
            Cmd21.Visible = True
            MouseClickProcedore()
        End If
        ' The FINISHED step releases the connection and the form, then exits and restarts the
        ' whole application.
        If FlashObj = "FINISHED" Then
            CloseRsConn()
            Me.Dispose()
            Me.Close()
            '  結束應用程式的所有執行緒 !! 
            Application.Exit()
            '  重新啟動應用程式 !!
            Application.Restart()
        End If

    End Sub

    Private Sub CmdNextStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNextStep.Click
    End Sub

End Class
