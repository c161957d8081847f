' Loads payable balances for the value typed in ExpModule1's first text box, and lays out the
' input panel for this form. The CmdAR11 click opens Rs35, opens RS32 unless RsOp32 is "Y", runs
' ARBalance, then requeries Rs35 to either fill grid Dgd7 or report that nothing is owed. It
' finishes by opening Rs34 and calling Rs34delete. Pan1 builds three label and text box pairs and
' a step button on Paneltext3, and the two visibility helpers switch the grid and date entry
' controls on or off together.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.OleDb
Imports System.Runtime

Imports System.Data.SqlClient
Imports System.Data.Odbc
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Private Sub CmdAR11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAR11.Click
        ' The trimmed entry is stored in the shared MADOPIMORETLE before any record set is opened.
        MADOPIMORETLE = Trim(ExpModule1.Text1(0).Text)

        BeginShow = "Y"

        Call OpenRs35()

        ' When RsOp32 is "Y" the jump skips both the ADEL message and OpenRS32, so RS32 is opened
        ' only when that flag is not "Y".
        If RsOp32 = "Y" Then
            GoTo belowaaa4
        End If
        If MADOPIMORETLE = "ADEL" Then MsgBox("MADOPIMORETLE為ADEL")

        Call OpenRS32()

belowaaa4:

        Call ARBalance()

        ' Requery re-runs Rs35's query, so the test below sees the data as it stands after
        ' ARBalance rather than the rows OpenRs35 first fetched. An ADO record set with EOF and
        ' BOF both true has no rows.
        Rs35.Requery()
        If Rs35.EOF = True And Rs35.BOF = True Then
            MsgBox("本工廠沒有任何應付帳款餘額")
            Dgd7.Enabled = True
            Dgd7.Rows.Clear()
            ' With no balance the grid is emptied and this button is hidden, so it cannot be
            ' pressed again until other code shows it.
            CmdAR11.Visible = False
        Else
            Dgd7.Enabled = True
            Label1(7).Visible = True
            Label1(8).Visible = True
            Call Dgd7In()
        End If

        ' This runs on both branches, after the grid has been filled or cleared.
        OpenRs34()

        Call Rs34delete()
    End Sub

    ''' <summary>
    ''' CMDAR11VisibleFalse reverses exactly these six settings.
    ''' </summary>
    Public Sub CMDAR11VisibleTrue()
        Dgd7.Enabled = True
        Label1(7).Visible = True
        Label1(8).Visible = True
        Label1(3).Visible = True
        Text1(2).Visible = True
        CmdAR14.Visible = True
    End Sub
    Public Sub CMDAR11VisibleFalse()
        Dgd7.Enabled = False
        Label1(7).Visible = False
        Label1(8).Visible = False
        Label1(3).Visible = False
        Text1(2).Visible = False
        CmdAR14.Visible = False

    End Sub
    Private Sub Cmd1101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd1101.Click
    End Sub

    Private Sub TextBox801_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox801.TextChanged
    End Sub

    Public Sub PanHide()
        Paneltext3.Visible = False
        Paneltext4.Visible = False
        Paneltext5.Visible = False
        Paneltext6.Visible = False
        Paneltext7.Visible = False
        Paneltext9.Visible = False
        Paneltext10.Visible = False
        Paneltext11.Visible = False
        Paneltext13.Visible = False
    End Sub

    Sub Pan1()
        Me.Top = 0
        Me.Left = 0

        Paneltext3.AutoSize = True
        Paneltext3.Visible = False
        Paneltext3.Top = Me.Top + 2133.333333333333 * ScrRate
        Paneltext3.Left = Me.Left + 50 * ScrRate2
        Paneltext3.Height = 4000 * ScrRate
        Me.AutoScroll = True
        Me.AllowDrop = True

        For I = 0 To 2
            Dim NewLabel As New System.Windows.Forms.Label()
            Dim NewLabel2 As New System.Windows.Forms.Label()
            Dim NewLabel3 As New System.Windows.Forms.TextBox()
            Dim NewLabel4 As New System.Windows.Forms.TextBox()
            Label1(I) = New Label
            Label1(I).Name = "Label1" & "(" & I & ")"
            Label1(I).Text = "Label1" & "(" & I & ")"
            Label1(I).Visible = True
            Label1(I).Top = Paneltext3.Top + 200 * ScrRate
            ' Each column step is I*(150+240)/1920*9600 = I*1950 units, which equals the label
            ' width 750 plus the text box width 1200, so the pairs sit edge to edge. For I=1 the
            ' label starts 1950*ScrRate2 right of the panel and its text box starts 750*ScrRate2
            ' further right.
            Label1(I).Left = Paneltext3.Left + I * 150 / 1920 * 9600 * ScrRate2 + I * 240 / 1920 * 9600 * ScrRate2
            Label1(I).Width = 750 * ScrRate2
            Label1(I).Font = New Font("細明體", 9 * FontRate)
            Label1(I).Height = 266.66666666666663 * ScrRate
            Label1(I).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            Paneltext3.Controls.Add(Label1(I))

            Text1(I) = New TextBox
            Text1(I).Name = "Text" & "(" & I & ")"
            Text1(I).Text = ""
            Text1(I).Visible = True
            Text1(I).Top = Paneltext3.Top + 200 * ScrRate
            Text1(I).Left = Paneltext3.Left + 750 * ScrRate2 + I * 150 / 1920 * 9600 * ScrRate2 + I * 240 / 1920 * 9600 * ScrRate2
            Text1(I).Width = 1200 * ScrRate2
            Text1(I).Height = 266.66666666666663 * ScrRate
            Text1(I).Font = New Font("細明體", 9 * FontRate)
            Text1(I).TabIndex = I
            Paneltext3.Controls.Add(Text1(I))
            ' All three boxes share these two handlers.
            AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
            AddHandler Text1(I).MouseClick, AddressOf Text1_MouseClick
        Next

        ' The limits are 14 characters for the P/I number and 1 for the batch. The date limit of
        ' 10 matches the length of the YYYY/MM/DD hint.
        Text1(0).MaxLength = 14
        Text1(1).MaxLength = 1
        Text1(2).MaxLength = 10

        For I = 3 To 3
            Dim CMDRE01 As New System.Windows.Forms.Button()
            CMDRE01.Name = "CMDAP01"
            CMDRE01.Visible = True
            CMDRE01.Text = "步驟2.開始轉入"
            CMDRE01.Font = New Font("細明體", 9 * FontRate)
            CMDRE01.Top = Paneltext3.Top + 200 * ScrRate
            ' With I=3 the button starts at 750 + 3*1950 = 6600 units, which is 750 past the end
            ' of the third text box at 5850.
            CMDRE01.Left = Paneltext3.Left + 750 * ScrRate2 + I * 150 / 1920 * 9600 * ScrRate2 + I * 240 / 1920 * 9600 * ScrRate2
            CMDRE01.Height = 266.66666666666663 * ScrRate
            CMDRE01.Width = 1200 * ScrRate2
            Paneltext3.Controls.Add(CMDRE01)
            AddHandler CMDRE01.Click, AddressOf CMDAP01_Click

        Next

        Label1(0).Text = "P/I號碼"
        Label1(1).Text = "批次"
        Label1(2).Text = "應付成立日"
        Text1(2).Text = "YYYY/MM/DD"
    End Sub

End Class
