' Lays out a form with twelve buttons, one label, file and folder dialogs and a directory
' searcher, then lets ControlHide hide and restyle them together with arrays of labels and text
' boxes. ControlHide creates those array controls only when QuareTecMdl01.FormBgn is "Y", so it
' must first run with that flag set; later calls restyle the controls it already made. Every font
' it sets is a bold 細明體 sized as 9 points times QuareTecMdl01.FontRate. Key presses in the created
' text boxes go to Text1_KeyDown.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NetPath
    Inherits System.Windows.Forms.Form

    Private ALLLEN As String
    Private CHODIR As String
    Private CHODIR1 As String
    Private CHODIR2 As String
    Private CHODIR3 As String
    Private CHODIR4 As String
    Private CHODIR5 As String
    Private CHODIR6 As String
    Private CHODIR7 As String
    Private CHODIR8 As String
    Private CHODIR9 As String
    Private CHODIR10 As String
    Private SetTrn As String
    ''' <summary>
    ''' These three fields have no As clause, so they are declared as Object rather than String.
    ''' </summary>
    Private CHOFILE2
    Private ALLLEN2
    Private LASTSLH

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if disposing the components throws.
        Try
            ' components is Nothing when the designer registered no components, so the check
            ' avoids calling Dispose on Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdSetNet = New System.Windows.Forms.Button()
        Me.CmdEnd = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.DirectorySearcher1 = New System.DirectoryServices.DirectorySearcher()
        Me.CmdSet1 = New System.Windows.Forms.Button()
        Me.CmdSet2 = New System.Windows.Forms.Button()
        Me.CmdSet3 = New System.Windows.Forms.Button()
        Me.CmdSet4 = New System.Windows.Forms.Button()
        Me.CmdSet5 = New System.Windows.Forms.Button()
        Me.CmdSet6 = New System.Windows.Forms.Button()
        Me.CmdSet7 = New System.Windows.Forms.Button()
        Me.CmdSet8 = New System.Windows.Forms.Button()
        Me.CmdSet9 = New System.Windows.Forms.Button()
        Me.CmdSet10 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CmdSetNet
        '
        Me.CmdSetNet.Location = New System.Drawing.Point(321, 272)
        Me.CmdSetNet.Name = "CmdSetNet"
        Me.CmdSetNet.Size = New System.Drawing.Size(99, 31)
        Me.CmdSetNet.TabIndex = 20
        Me.CmdSetNet.Text = "CmdSetNet"
        Me.CmdSetNet.UseVisualStyleBackColor = True
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(322, 237)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(98, 29)
        Me.CmdEnd.TabIndex = 19
        Me.CmdEnd.Text = "CmdEnd"
        Me.CmdEnd.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(413, 129)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'DirectorySearcher1
        '
        Me.DirectorySearcher1.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher1.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'CmdSet1
        '
        Me.CmdSet1.Location = New System.Drawing.Point(516, 62)
        Me.CmdSet1.Name = "CmdSet1"
        Me.CmdSet1.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet1.TabIndex = 22
        Me.CmdSet1.Text = "CmdSet1"
        Me.CmdSet1.UseCompatibleTextRendering = True
        Me.CmdSet1.UseVisualStyleBackColor = True
        Me.CmdSet1.Visible = False
        '
        'CmdSet2
        '
        Me.CmdSet2.Location = New System.Drawing.Point(299, 316)
        Me.CmdSet2.Name = "CmdSet2"
        Me.CmdSet2.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet2.TabIndex = 23
        Me.CmdSet2.Text = "Button1"
        Me.CmdSet2.UseCompatibleTextRendering = True
        Me.CmdSet2.UseVisualStyleBackColor = True
        Me.CmdSet2.Visible = False
        '
        'CmdSet3
        '
        Me.CmdSet3.Location = New System.Drawing.Point(307, 324)
        Me.CmdSet3.Name = "CmdSet3"
        Me.CmdSet3.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet3.TabIndex = 24
        Me.CmdSet3.Text = "Button1"
        Me.CmdSet3.UseCompatibleTextRendering = True
        Me.CmdSet3.UseVisualStyleBackColor = True
        Me.CmdSet3.Visible = False
        '
        'CmdSet4
        '
        Me.CmdSet4.Location = New System.Drawing.Point(315, 332)
        Me.CmdSet4.Name = "CmdSet4"
        Me.CmdSet4.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet4.TabIndex = 25
        Me.CmdSet4.Text = "Button1"
        Me.CmdSet4.UseCompatibleTextRendering = True
        Me.CmdSet4.UseVisualStyleBackColor = True
        Me.CmdSet4.Visible = False
        '
        'CmdSet5
        '
        Me.CmdSet5.Location = New System.Drawing.Point(323, 340)
        Me.CmdSet5.Name = "CmdSet5"
        Me.CmdSet5.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet5.TabIndex = 26
        Me.CmdSet5.Text = "Button1"
        Me.CmdSet5.UseCompatibleTextRendering = True
        Me.CmdSet5.UseVisualStyleBackColor = True
        Me.CmdSet5.Visible = False
        '
        'CmdSet6
        '
        Me.CmdSet6.Location = New System.Drawing.Point(331, 348)
        Me.CmdSet6.Name = "CmdSet6"
        Me.CmdSet6.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet6.TabIndex = 27
        Me.CmdSet6.Text = "Button1"
        Me.CmdSet6.UseCompatibleTextRendering = True
        Me.CmdSet6.UseVisualStyleBackColor = True
        Me.CmdSet6.Visible = False
        '
        'CmdSet7
        '
        Me.CmdSet7.Location = New System.Drawing.Point(339, 356)
        Me.CmdSet7.Name = "CmdSet7"
        Me.CmdSet7.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet7.TabIndex = 28
        Me.CmdSet7.Text = "Button1"
        Me.CmdSet7.UseCompatibleTextRendering = True
        Me.CmdSet7.UseVisualStyleBackColor = True
        Me.CmdSet7.Visible = False
        '
        'CmdSet8
        '
        Me.CmdSet8.Location = New System.Drawing.Point(347, 364)
        Me.CmdSet8.Name = "CmdSet8"
        Me.CmdSet8.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet8.TabIndex = 29
        Me.CmdSet8.Text = "Button1"
        Me.CmdSet8.UseCompatibleTextRendering = True
        Me.CmdSet8.UseVisualStyleBackColor = True
        Me.CmdSet8.Visible = False
        '
        'CmdSet9
        '
        Me.CmdSet9.Location = New System.Drawing.Point(355, 372)
        Me.CmdSet9.Name = "CmdSet9"
        Me.CmdSet9.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet9.TabIndex = 30
        Me.CmdSet9.Text = "Button1"
        Me.CmdSet9.UseCompatibleTextRendering = True
        Me.CmdSet9.UseVisualStyleBackColor = True
        Me.CmdSet9.Visible = False
        '
        'CmdSet10
        '
        Me.CmdSet10.Location = New System.Drawing.Point(363, 380)
        Me.CmdSet10.Name = "CmdSet10"
        Me.CmdSet10.Size = New System.Drawing.Size(87, 29)
        Me.CmdSet10.TabIndex = 31
        Me.CmdSet10.Text = "Button1"
        Me.CmdSet10.UseCompatibleTextRendering = True
        Me.CmdSet10.UseVisualStyleBackColor = True
        Me.CmdSet10.Visible = False
        '
        'NetPath
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 661)
        Me.ControlBox = False
        Me.Controls.Add(Me.CmdSet10)
        Me.Controls.Add(Me.CmdSet9)
        Me.Controls.Add(Me.CmdSet8)
        Me.Controls.Add(Me.CmdSet7)
        Me.Controls.Add(Me.CmdSet6)
        Me.Controls.Add(Me.CmdSet5)
        Me.Controls.Add(Me.CmdSet4)
        Me.Controls.Add(Me.CmdSet3)
        Me.Controls.Add(Me.CmdSet2)
        Me.Controls.Add(Me.CmdSet1)
        Me.Controls.Add(Me.CmdSetNet)
        Me.Controls.Add(Me.CmdEnd)
        Me.Controls.Add(Me.Label10)
        Me.Name = "NetPath"
        Me.Text = "NetPath"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets event handlers with Handles clauses attach to these controls.
    ''' </summary>
    Friend WithEvents CmdSetNet As System.Windows.Forms.Button
    Friend WithEvents CmdEnd As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents DirectorySearcher1 As System.DirectoryServices.DirectorySearcher
    Friend WithEvents CmdSet1 As System.Windows.Forms.Button
    Friend WithEvents CmdSet2 As System.Windows.Forms.Button
    Friend WithEvents CmdSet3 As System.Windows.Forms.Button
    Friend WithEvents CmdSet4 As System.Windows.Forms.Button
    Friend WithEvents CmdSet5 As System.Windows.Forms.Button
    Friend WithEvents CmdSet6 As System.Windows.Forms.Button
    Friend WithEvents CmdSet7 As System.Windows.Forms.Button
    Friend WithEvents CmdSet8 As System.Windows.Forms.Button
    Friend WithEvents CmdSet9 As System.Windows.Forms.Button
    Friend WithEvents CmdSet10 As System.Windows.Forms.Button

    ''' <summary>
    ''' Hides every control it handles and sets each font to the FontRate-scaled size, so the form
    ''' shows nothing until other code makes controls visible.
    ''' </summary>
    Public Sub ControlHide()
        ' One loop covers three index ranges: Label2 uses 0 to 6, Text1 and Label1 use 0 to 1, and
        ' the buttons use 1 to 10.
        For I = 0 To 10
            If I <= 6 Then
                ' Controls are created and added only when FormBgn is "Y". On any other value the
                ' arrays must already hold controls from an earlier call, since the lines after
                ' this block use them directly.
                If QuareTecMdl01.FormBgn = "Y" Then
                    Label2(I) = New Label
                    Me.Controls.Add(Label2(I))
                End If
                ' Font size scales from 9 points. For example, a FontRate of 1.25 gives 11.25
                ' points.
                Label2(I).Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
                Label2(I).Visible = False
            End If

            If I <= 1 Then
                If QuareTecMdl01.FormBgn = "Y" Then
                    Text1(I) = New TextBox
                    Me.Controls.Add(Text1(I))
                    ' The handler is attached only when the box is created, so repeated calls
                    ' never attach it twice to the same box.
                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(I).Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
                Text1(I).Visible = False

                If QuareTecMdl01.FormBgn = "Y" Then
                    Label1(I) = New Label
                    Me.Controls.Add(Label1(I))
                End If
                Label1(I).Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
                Label1(I).Visible = False
            End If

            ' Index 0 is skipped because the buttons are numbered CmdSet1 to CmdSet10. For
            ' example, I = 3 looks up "CmdSet3".
            If I > 0 And I <= 10 Then
                ' The lookup by name works only because InitializeComponent set each button's Name
                ' to match.
                Me.Controls.Item("CmdSet" & I).Visible = False
                Me.Controls.Item("CmdSet" & I).Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
            End If
        Next I
        ' These three controls sit outside the loop's ranges, so they are hidden and given the
        ' same scaled font here.
        Label10.Visible = False
        Label10.Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
        CmdEnd.Visible = False
        CmdEnd.Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
        CmdSetNet.Visible = False
        CmdSetNet.Font = New Font("細明體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' ControlHide attaches this handler to each text box it creates. With an empty body, key
    ''' presses in those boxes cause no action here.
    ''' </summary>
    Public Sub Text1_KeyDown(sender As Object, e As KeyEventArgs)
    End Sub

End Class
