' Acts as a launcher form. On load it runs a ClickOnce update check, scales itself and two buttons
' against a 1024x768 design, makes sure C:\TOPEXP exists, and calls AdoDistMdb and DistFile. Each
' button sets the shared GoVer value to "SIN" or "NET" and repeats those two setup calls so they
' see the choice. It then runs FirstTime and shows EXPALL through CheckCase. The network path
' closes the form instead when LanStat is "NOTSET" after setup.
Imports System.Data.SqlClient
Public Class DistForm

    Private Sub DistForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InstallUpdateSyncWithInfo()
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.WindowState = FormWindowState.Maximized
        ' Vertical scale factor against a 768-pixel design height, less 24 for the title bar; a
        ' maximized height of 792 gives (792-24)/768 = 1. Format rounds it to six decimals before
        ' CDbl.
        ScrRate = CDbl(Format((Me.Height - 24) / 768, "#0.######"))
        ' Horizontal factor against a 1024-pixel design width less 16 for borders; it drives left
        ' positions, widths and font sizes.
        ScrRate2 = CDbl(Format((Me.Width - 16) / 1024, "#0.######"))
        HNOrate = CDbl(Format(0.10333333333333333, "#0.######"))
        WNOrate = CDbl(Format(0.10416666666666667, "#0.######"))
        Version = "TW"
        ' Dir returns an empty string when the folder is absent, so MkDir runs only when C:\TOPEXP
        ' does not exist yet.
        If Trim(Dir("C:\TOPEXP", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP")
        End If
        AdoDistMdb()
        DistFile()
        Me.Top = 0
        Me.Left = 0
        ' Sets the form to the scaled design size, which is the maximized size minus the 24 and 16
        ' pixels taken off above.
        Me.Height = ScrRate * 768 : Me.Width = ScrRate2 * 1024
        BtonSin.Visible = True
        ' Font size follows the horizontal factor, so at ScrRate2 of 1.25 the 12-point font
        ' becomes 15 points.
        BtonSin.Font = New Font("細明體", CSng(ScrRate2 * 12))
        BtonSin.Height = ScrRate * 100
        BtonSin.Width = ScrRate2 * 250
        BtonSin.Top = ScrRate * 284
        BtonSin.Left = ScrRate2 * 225
        BtonSin.Text = "點此進單機版"
        BtonNet.Visible = True
        BtonNet.Font = New Font("細明體", CSng(ScrRate2 * 12))
        BtonNet.Top = ScrRate * 284
        ' BtonNet is placed directly to the right of BtonSin, so this line depends on BtonSin's
        ' Left and Width being set first.
        BtonNet.Left = BtonSin.Left + BtonSin.Width
        BtonNet.Height = ScrRate * 100
        BtonNet.Width = ScrRate2 * 225
        BtonNet.Text = "點此進網路版"

    End Sub
    ''' <summary>
    ''' When OldVer is Nothing, restores both button captions; otherwise goes straight to CheckCase.
    ''' </summary>
    Sub LanOrSinOrNote()
        If OldVer = Nothing Then
            BtonSin.Text = "點此進單機版"
            BtonNet.Text = "點此進網路版"
        Else
            CheckCase()

        End If

    End Sub

    Private Sub BtonSin_Click(sender As Object, e As EventArgs) Handles BtonSin.Click
        GoVer = "SIN"
        ' AdoDistMdb and DistFile run again here because on load they ran before GoVer was chosen.
        AdoDistMdb()
        DistFile()
        FirstTime()
        CheckCase()
    End Sub

    Private Sub BtonNet_Click(sender As Object, e As EventArgs) Handles BtonNet.Click
        GoVer = "NET"
        AdoDistMdb()
        DistFile()
        ' LanStat is checked only after DistFile has run again for the network choice.
        If LanStat = "NOTSET" Then
            MsgBox("網路路徑尚未設定好 !!! 請從附加的程式中去設訂您的資料庫要放在那一台電腦的那一個目錄 !")
            Me.Close()
        Else
            FirstTime()
            CheckCase()
        End If

    End Sub

    Sub CheckCase()
        EXPALL.Show()
    End Sub
    Sub InstallUpdateSyncWithInfo()
        'Is the app network deployed or locally installed?
        'If it's not a network deployment, we shouldn't 
        ' attempt to update.
        If Not System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed Then
            Return
        End If

        Dim ad As System.Deployment.Application.ApplicationDeployment = _
            System.Deployment.Application.ApplicationDeployment.CurrentDeployment
        Dim info As System.Deployment.Application.UpdateCheckInfo = Nothing

        Try
            ' A download failure or a non-ClickOnce deployment raises an exception, and both
            ' handlers return without updating, so loading continues.
            info = ad.CheckForDetailedUpdate()

        Catch dde As System.Deployment.Application.DeploymentDownloadException
            MessageBox.Show("The new version of the application cannot be downloaded at this time. " & vbLf & vbLf & "Please check your network connection, or try again later. Error: " + dde.Message)
            Return

        Catch ioe As InvalidOperationException
            MessageBox.Show("This application cannot be updated. It is likely not a ClickOnce application. Error: " + ioe.Message)
            Return
        End Try

        'Did we find a new version
        If info.UpdateAvailable Then
            'Yes
            'Do they want to update?
            Dim update As Boolean = True

            'Is it a mandatory one?
            If Not info.IsUpdateRequired Then
                'Ask them
                Dim dr As DialogResult = MessageBox.Show("An update is available. Would you like to update the application now?", "Update Available", MessageBoxButtons.OKCancel)
                ' Any result other than OK, including Cancel, declines an optional update.
                If Not (DialogResult.OK = dr) Then
                    update = False
                End If
            Else
                'Require that they update
                MessageBox.Show(("This application has detected a mandatory update from your current " & _
                                "version to version " & info.MinimumRequiredVersion.ToString() + _
                                ". The application will now install the update and restart."), _
                                "Update Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            If update Then
                Try
                    ad.Update()
                    MessageBox.Show("The application has been upgraded, and will now restart.")
                Catch dde As System.Deployment.Application.DeploymentDownloadException
                    MessageBox.Show(("Cannot install the latest version of the application. " & vbLf & vbLf & _
                                    "Please check your network connection, or try again later."))
                    Return
                End Try
            End If
        End If
    End Sub

End Class
