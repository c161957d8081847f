' Drives a help screen that moves through three states: a full-width welcome button, a
' three-column grid of topic buttons, and a browser pane showing one help page with a back button
' under it. Load hides everything through ControlHide and shows only CmdStart, and clicking it
' calls SecMenu to build the grid. Each topic handler hides the grid, stretches Web1 over the form
' and loads that topic's .mht page from a folder picked by Version. CmdBack returns to the grid
' through ControlHide then SecMenu, and CmdReturn closes the form and shows EXPALL. Every size and
' position is a fixed unit count multiplied by ScrRate or ScrRate2.
Imports System.Data.OleDb
Imports ADODB
Public Class OperExplain
    ''' <summary>
    ''' Resets the form to a blank state before any screen is drawn: every grid button, CmdStart,
    ''' CmdReturn, CmdBack and Web1 end up hidden, and each caller then shows only what its own
    ''' screen needs. Fonts are reassigned on every call, so a change to FontRate takes effect the
    ''' next time any screen is built; with FontRate at 1.5, for example, the size is CSng(13.5).
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer
        For I = 0 To 14
            Me.Controls.Item("Cmd0" & I).Visible = False
            Me.Controls("Cmd0" & I).Font = New Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
            Me.Controls.Item("Cmd1" & I).Visible = False
            Me.Controls("Cmd1" & I).Font = New Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
            Me.Controls.Item("Cmd2" & I).Visible = False
            Me.Controls("Cmd2" & I).Font = New Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
        Next I
        Me.CmdStart.Visible = False
        Me.CmdStart.Font = New Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
        Me.CmdReturn.Visible = False
        Me.CmdReturn.Font = New Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
        Me.CmdBack.Visible = False
        ' The colour is set here rather than in SecMenu or the topic handlers, so CmdBack is blue
        ' whenever it is later shown.
        Me.CmdBack.ForeColor = Color.Blue
        Me.CmdBack.Font = New Font("細明體", CSng(9 * FontRate), FontStyle.Bold)
        ' Web1 and web1 name the same control, since Visual Basic identifiers ignore case.
        Web1.Visible = False
    End Sub

    Private Sub OperExplain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Hiding first means CmdStart, made visible below, is the only control on the opening
        ' screen.
        ControlHide()
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' The form's size becomes the reference that the topic handlers read back through
        ' Me.Height and Me.Width, and that CmdReturn's position in SecMenu depends on, so it must
        ' be set before either runs.
        Me.Height = ScrRate * 6900
        Me.Width = ScrRate2 * 9600
        Me.Text = "系統內容及操作說明"

        Me.CmdStart.Visible = True
        ' CmdStart spans the full form width and a band from 800 to 3800 scaled units, serving as
        ' a large clickable welcome panel; its text lines are separated with vbCr.
        Me.CmdStart.Top = ScrRate * 800
        Me.CmdStart.Left = ScrRate2 * 0
        Me.CmdStart.Height = ScrRate * 3000
        Me.CmdStart.Width = ScrRate2 * 9600
        Me.CmdStart.Text = "感謝您來看我們的系統操作說明 ! 也感謝您對設計者的尊重 !" & vbCr _
        & vbCr & "貿易尖兵是一套很專業的出口作業系統. 您想在短短幾天之內就學會全部或了解系統如何運作, 是不太可能的. 懇請您多花時間耐心的去體會. 一定會有收獲的 !" _
        & vbCr & vbCr & "最關鍵的一點就是: 您如果不下定決心, 就以此系統打報價單, P/I 給客戶," _
        & "下訂單給工廠, 做裝箱單, 印 INVOICE 給報關行...等行政作業的話." & "您只是在浪費您寶貴的時間 ! 這個系統肯定對您有極大的助益. 只要您能對它多下功夫 !" & vbCr _
        & vbCr & "請點此處進入下一畫面 !! "

    End Sub
    ''' <summary>
    ''' Every topic handler below follows this pattern: hide the grid, stretch Web1 over the form,
    ''' load one help page, then place CmdBack beneath the browser. Version "EN" picks the EXPENG
    ''' folder, "CN" picks EXPCHS, and any other value, including an unset one, falls through to
    ''' EXPCHT.
    ''' </summary>
    Private Sub Cmd00_Click(sender As System.Object, e As System.EventArgs) Handles Cmd00.Click
        ControlHide()
        web1.Visible = True
        ' Web1 is sized from the form's current size, leaving 100 units below and 30 at the right;
        ' with a form Height of 690 the browser ends at 590.
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\START.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\START.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\START.mht", False)
        End If
        CmdBack.Visible = True
        ' Web1.Bottom is only correct after Height is set above; in the 690 example CmdBack starts
        ' at 595, in the strip between the browser and the form's bottom edge.
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub
    Private Sub Cmd01_Click(sender As System.Object, e As System.EventArgs) Handles Cmd01.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\LanSetUp.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\LanSetUp.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\LanSetUp.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd02_Click(sender As System.Object, e As System.EventArgs) Handles Cmd02.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\ENGTITLE.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\ENGTITLE.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\ENGTITLE.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd03_Click(sender As System.Object, e As System.EventArgs) Handles Cmd03.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\CHTITLE.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\CHTITLE.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\CHTITLE.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd04_Click(sender As System.Object, e As System.EventArgs) Handles Cmd04.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\FILERULE.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\FILERULE.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\FILERULE.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd05_Click(sender As System.Object, e As System.EventArgs) Handles Cmd05.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30

        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\FLOWFORPI.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\FLOWFORPI.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\FLOWFORPI.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd06_Click(sender As System.Object, e As System.EventArgs) Handles Cmd06.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\MAKEQTPI.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\MAKEQTPI.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\MAKEQTPI.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd07_Click(sender As System.Object, e As System.EventArgs) Handles Cmd07.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\QTPIAMD.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\QTPIAMD.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\QTPIAMD.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd08_Click(sender As System.Object, e As System.EventArgs) Handles Cmd08.Click

        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\PIQTFIELDS.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\PIQTFIELDS.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\PIQTFIELDS.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"

    End Sub

    Private Sub Cmd09_Click(sender As System.Object, e As System.EventArgs) Handles Cmd09.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\PIQTP.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\PIQTP.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\PIQTP.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    ''' <summary>
    ''' Cmd010, Cmd011 and Cmd013 open the browser pane but navigate nowhere, so Web1 keeps whatever
    ''' page it last loaded. MsgBox is modal, so CmdBack is placed only after the user dismisses the
    ''' message.
    ''' </summary>
    Private Sub Cmd010_Click(sender As System.Object, e As System.EventArgs) Handles Cmd010.Click

        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        MsgBox("建置中 !!!!")
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd011_Click(sender As System.Object, e As System.EventArgs) Handles Cmd011.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        MsgBox("建置中 !!!!")
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd012_Click(sender As System.Object, e As System.EventArgs) Handles Cmd012.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\PKADD.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\PKADD.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\PKADD.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd013_Click(sender As System.Object, e As System.EventArgs) Handles Cmd013.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        MsgBox("建置中 !!!!")
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    ''' <summary>
    ''' The third-column buttons follow the same pattern; their names are the Cmd2 prefix plus the
    ''' row index, so Cmd212 sits in row 12 of that column.
    ''' </summary>
    Private Sub Cmd212_Click(sender As System.Object, e As System.EventArgs) Handles Cmd212.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\EXCELPK.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\EXCELPK.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\EXCELPK.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd213_Click(sender As System.Object, e As System.EventArgs) Handles Cmd213.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\EXCELINV.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\EXCELINV.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\EXCELINV.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    Private Sub Cmd214_Click(sender As System.Object, e As System.EventArgs) Handles Cmd214.Click
        ControlHide()
        web1.Visible = True
        Web1.Top = 0
        web1.Left = 0
        web1.Height = Me.Height - 100
        web1.Width = Me.Width - 30
        If Version = "EN" Then
            web1.Navigate("C:\EXPENG\EXPLAIN\EXCELPI.mht", False)
        ElseIf Version = "CN" Then
            web1.Navigate("C:\EXPCHS\EXPLAIN\EXCELPI.mht", False)
        Else
            web1.Navigate("C:\EXPCHT\EXPLAIN\EXCELPI.mht", False)
        End If
        CmdBack.Visible = True
        CmdBack.Top = Web1.Bottom + 5
        CmdBack.Left = 0
        CmdBack.Height = ScrRate * 400
        CmdBack.Width = ScrRate2 * 9600
        CmdBack.Text = "點此處回主操作說明畫面"
    End Sub

    ''' <summary>
    ''' ControlHide runs first so the browser and CmdBack disappear and fonts reset, then SecMenu
    ''' rebuilds every grid position and label from scratch.
    ''' </summary>
    Private Sub CmdBack_Click(sender As System.Object, e As System.EventArgs) Handles CmdBack.Click
        ControlHide()
        SecMenu()
    End Sub

    Private Sub CmdReturn_Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn.Click

        ' The form is hidden and closed before EXPALL is shown, handing control to that form;
        ' nothing on this form is touched afterwards in this handler.
        Me.Visible = False
        Me.Close()
        EXPALL.Show()

    End Sub

    Private Sub CmdStart_Click(sender As System.Object, e As System.EventArgs) Handles CmdStart.Click

        ' ControlHide is not needed here because Load already hid everything else, leaving
        ' CmdStart as the only visible control.
        CmdStart.Visible = False
        SecMenu()
    End Sub
    Public Sub SecMenu()
        Dim I As Integer
        For I = 0 To 14
            Me.Controls.Item("Cmd0" & I).Visible = True
            Me.Controls.Item("Cmd0" & I).Top = ScrRate * 50 + (I * ScrRate * 400)
            Me.Controls.Item("Cmd0" & I).Left = ScrRate * 0
            Me.Controls.Item("Cmd0" & I).Height = ScrRate * 380
            Me.Controls.Item("Cmd0" & I).Width = ScrRate * 3100
            ' Clearing every label in the loop means buttons not named after it are shown blank:
            ' Cmd014, the whole Cmd1 column and Cmd20 through Cmd211.
            Me.Controls.Item("Cmd0" & I).Text = ""

            Me.Controls.Item("Cmd1" & I).Visible = True
            Me.Controls.Item("Cmd1" & I).Top = ScrRate * 50 + (I * ScrRate * 400)
            ' Columns sit at 0, 3200 and 6400 with a 3100 width, so neighbouring columns are 100
            ' units apart and the third ends at 9500 scaled units. These horizontal values use
            ' ScrRate, while Load and the topic screens use ScrRate2 for widths and lefts.
            Me.Controls.Item("Cmd1" & I).Left = ScrRate * 3200
            Me.Controls.Item("Cmd1" & I).Height = ScrRate * 380
            Me.Controls.Item("Cmd1" & I).Width = ScrRate * 3100
            Me.Controls.Item("Cmd1" & I).Text = ""

            Me.Controls.Item("Cmd2" & I).Visible = True
            Me.Controls.Item("Cmd2" & I).Top = ScrRate * 50 + (I * ScrRate * 400)
            Me.Controls.Item("Cmd2" & I).Left = ScrRate * 6400
            Me.Controls.Item("Cmd2" & I).Height = ScrRate * 380
            Me.Controls.Item("Cmd2" & I).Width = ScrRate * 3100
            Me.Controls.Item("Cmd2" & I).Text = ""


        Next I
        ' Labels are assigned after the loop because the loop's blanking would otherwise overwrite
        ' them.
        Cmd00.Text = "如何開始使用貿易尖兵"
        Cmd01.Text = "如何設定區域網路路徑"
        Cmd02.Text = "如何設定公司英文表頭"
        Cmd03.Text = "如何設定公司中文表頭"
        Cmd04.Text = "系統建檔規則[必看]"
        Cmd05.Text = "系統如何整合說明"
        Cmd06.Text = "如何製作一份報價單或P/I"
        Cmd07.Text = "如何修改一份報價單或P/I"
        Cmd08.Text = "報價/官票表欄位說明"
        Cmd09.Text = "如何印一份報價單或P/I"
        Cmd010.Text = "如何印一份訂單[合同]"
        Cmd011.Text = "如何輸入訂單[合同]條款"
        Cmd012.Text = "如何製作一份裝箱單[基本]"
        Cmd013.Text = "如何修改一份裝箱單[基本]"
        Cmd212.Text = "系統轉的 EXCEL PACKING"
        Cmd213.Text = "系統轉的 EXCEL INVOICE"
        Cmd214.Text = "系統轉的 EXCEL P/I"

        ' CmdReturn appears only on the grid screen; every topic handler calls ControlHide, which
        ' hides it, so CmdBack is the only way out of a topic page.
        CmdReturn.Visible = True
        ' The top is taken from the form's Height alone, so the button sits 70 units above
        ' the form's outer bottom edge.
        CmdReturn.Top = Me.Height - 70
        CmdReturn.Left = 0
        CmdReturn.Height = ScrRate * 400
        CmdReturn.Width = ScrRate * 9600
        CmdReturn.Text = "點此處回主畫面"
    End Sub
End Class
