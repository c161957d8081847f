' Partial Windows Forms class that declares this form's controls and two small methods. It
' declares text boxes, labels, a panel, a timer, a help provider, a help button and label, and
' font and print dialogs. CmdHelp_ClickOLD reads the HelpCode value, chooses one of two HTML help
' pages under an EXPLAIN\CHT folder beside the startup path, and opens it through LblHelp. Before
' building that path it moves focus to the Text30 box. The help path is kept in sStartupPath and
' sHelpFile, which this class uses but does not declare. ChkCase only calls Show on EXPALL.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These nine text boxes Text41 to Text49, plus sixteen more from Text410 to Text425, make 25
    ''' boxes; being WithEvents, any handler with a matching Handles clause binds to them.
    ''' </summary>
    Friend WithEvents Text425 As System.Windows.Forms.TextBox
    Friend WithEvents Text424 As System.Windows.Forms.TextBox
    Friend WithEvents Text423 As System.Windows.Forms.TextBox
    Friend WithEvents Text422 As System.Windows.Forms.TextBox
    Friend WithEvents Text421 As System.Windows.Forms.TextBox
    Friend WithEvents Text420 As System.Windows.Forms.TextBox
    Friend WithEvents Text419 As System.Windows.Forms.TextBox
    Friend WithEvents Text418 As System.Windows.Forms.TextBox
    Friend WithEvents Text417 As System.Windows.Forms.TextBox
    Friend WithEvents Text416 As System.Windows.Forms.TextBox
    Friend WithEvents Text415 As System.Windows.Forms.TextBox
    Friend WithEvents Text414 As System.Windows.Forms.TextBox
    Friend WithEvents Text413 As System.Windows.Forms.TextBox
    Friend WithEvents Text412 As System.Windows.Forms.TextBox
    Friend WithEvents Text411 As System.Windows.Forms.TextBox
    Friend WithEvents Text410 As System.Windows.Forms.TextBox
    Friend WithEvents Text49 As System.Windows.Forms.TextBox
    Friend WithEvents Text48 As System.Windows.Forms.TextBox
    Friend WithEvents Text47 As System.Windows.Forms.TextBox
    Friend WithEvents Text46 As System.Windows.Forms.TextBox
    Friend WithEvents Text45 As System.Windows.Forms.TextBox
    Friend WithEvents Text44 As System.Windows.Forms.TextBox
    Friend WithEvents Text43 As System.Windows.Forms.TextBox
    Friend WithEvents Text42 As System.Windows.Forms.TextBox
    Friend WithEvents Text41 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' There are 40 labels in this numbered run: Label41 to Label49, then Label410 to Label440.
    ''' </summary>
    Friend WithEvents Label440 As System.Windows.Forms.Label
    Friend WithEvents Label439 As System.Windows.Forms.Label
    Friend WithEvents Label438 As System.Windows.Forms.Label
    Friend WithEvents Label437 As System.Windows.Forms.Label
    Friend WithEvents Label436 As System.Windows.Forms.Label
    Friend WithEvents Label435 As System.Windows.Forms.Label
    Friend WithEvents Label434 As System.Windows.Forms.Label
    Friend WithEvents Label433 As System.Windows.Forms.Label
    Friend WithEvents Label432 As System.Windows.Forms.Label
    Friend WithEvents Label431 As System.Windows.Forms.Label
    Friend WithEvents Label430 As System.Windows.Forms.Label
    Friend WithEvents Label429 As System.Windows.Forms.Label
    Friend WithEvents Label428 As System.Windows.Forms.Label
    Friend WithEvents Label427 As System.Windows.Forms.Label
    Friend WithEvents Label426 As System.Windows.Forms.Label
    Friend WithEvents Label425 As System.Windows.Forms.Label
    Friend WithEvents Label424 As System.Windows.Forms.Label
    Friend WithEvents Label423 As System.Windows.Forms.Label
    Friend WithEvents Label422 As System.Windows.Forms.Label
    Friend WithEvents Label421 As System.Windows.Forms.Label
    Friend WithEvents Label420 As System.Windows.Forms.Label
    Friend WithEvents Label419 As System.Windows.Forms.Label
    Friend WithEvents Label418 As System.Windows.Forms.Label
    Friend WithEvents Label417 As System.Windows.Forms.Label
    Friend WithEvents Label416 As System.Windows.Forms.Label
    Friend WithEvents Label415 As System.Windows.Forms.Label
    Friend WithEvents Label414 As System.Windows.Forms.Label
    Friend WithEvents Label413 As System.Windows.Forms.Label
    Friend WithEvents Label412 As System.Windows.Forms.Label
    Friend WithEvents Label411 As System.Windows.Forms.Label
    Friend WithEvents Label410 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Text40 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TextFlash As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the help provider component; the help routine below calls Help.ShowHelp directly with
    ''' LblHelp as parent and does not go through this provider.
    ''' </summary>
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CmdHelp As System.Windows.Forms.Button
    Friend WithEvents LblHelp As System.Windows.Forms.Label
    Friend WithEvents FontDialog2 As System.Windows.Forms.FontDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog

    ''' <summary>
    ''' Sets sHelpFile from HelpCode and then shows it; it has no Handles clause, so it runs only
    ''' when called by name.
    ''' </summary>
    Private Sub CmdHelp_ClickOLD()

        ' Refreshes the start folder on every call, so the help path always follows the current
        ' executable location.
        sStartupPath = Application.StartupPath.ToString

        '直接輸入 31101
        If HelpCode = "InputPiQtNoCstm" Then

            ' Focus moves to Text30 before the help window opens.
            Text30.Focus()

            ' Example: a start path of C:\App\bin\Debug becomes C:\App\EXPLAIN\CHT\MAKEQTPI01.HTM;
            ' if the path has no \bin\Debug part, Replace leaves it as is and the file name is
            ' appended to it directly.
            sHelpFile = Replace(sStartupPath, "\bin\Debug", "\EXPLAIN\CHT") & "\" & "MAKEQTPI01.HTM"

        End If

        ' This is a separate If rather than ElseIf, but the two codes differ, so at most one
        ' branch runs; if neither matches, sHelpFile keeps its earlier value and ShowHelp opens
        ' that.
        If HelpCode = "PiQtRcinput" Then

            Text30.Focus()


            ' Same path rewrite as the first branch, pointing at the second help page.
            sHelpFile = Replace(sStartupPath, "\bin\Debug", "\EXPLAIN\CHT") & "\" & "MAKEQTPI02.HTM"


        End If

        '顯示輔助說明
        Help.ShowHelp(LblHelp, sHelpFile)

    End Sub
    ''' <summary>
    ''' Shows EXPALL and returns.
    ''' </summary>
    Public Sub ChkCase()
        EXPALL.Show()

    End Sub

End Class
