' Chooses an HTML help page from the current HelpCode, moves focus to Text30 and opens the page
' with Help.ShowHelp, using LblHelp as the parent control. The page path comes from the startup
' folder, with its build-output segment swapped for the help folder. ChkCase separately shows
' EXPALL.
#Region "Imports"
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports ADODB
Imports VB = Microsoft.VisualBasic
#End Region

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses can bind their events.
    ''' </summary>
    Friend WithEvents FramNbr As System.Windows.Forms.GroupBox
    Friend WithEvents OptNbr0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CmdAray3 As System.Windows.Forms.Button
    Friend WithEvents CmdMore As System.Windows.Forms.Button
    Friend WithEvents Text730 As System.Windows.Forms.TextBox
    Friend WithEvents Text729 As System.Windows.Forms.TextBox
    Friend WithEvents Text728 As System.Windows.Forms.TextBox
    Friend WithEvents Text727 As System.Windows.Forms.TextBox
    Friend WithEvents Text726 As System.Windows.Forms.TextBox
    Friend WithEvents Text725 As System.Windows.Forms.TextBox
    Friend WithEvents Text724 As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents LblHelp As System.Windows.Forms.Label
    Friend WithEvents CmdHelp As System.Windows.Forms.Button
    Friend WithEvents TextFlash As System.Windows.Forms.TextBox
    Friend WithEvents CmdNextPage As System.Windows.Forms.Button
    Friend WithEvents CmdNextStep As System.Windows.Forms.Button

    Private Sub CmdHelp_ClickOLD()
        sStartupPath = Application.StartupPath.ToString
        If HelpCode = "InputPiQtNoCstm" Then
            Text30.Focus()
            ' For example, ...\App\bin\Debug becomes ...\App\EXPLAIN\CHT\MAKEQTPI01.HTM. By
            ' default Replace compares case-sensitively, so a differently cased folder name is
            ' left unchanged.
            sHelpFile = Replace(sStartupPath, "\bin\Debug", "\EXPLAIN\CHT") & "\MAKEQTPI01.HTM"
        End If
        If HelpCode = "PiQtRcinput" Then
            Text30.Focus()
            sHelpFile = Replace(sStartupPath, "\bin\Debug", "\EXPLAIN\CHT") & "\MAKEQTPI02.HTM"
        End If
        ' When HelpCode matches neither value, sHelpFile keeps whatever it held before this call.
        Help.ShowHelp(LblHelp, sHelpFile)
    End Sub

   Public Sub ChkCase()
        EXPALL.Show()

    End Sub

End Class
