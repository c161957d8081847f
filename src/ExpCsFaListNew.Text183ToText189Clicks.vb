' Click handlers for boxes Text183 through Text189 each write a number to the class field T1, so
' after any of these clicks T1 holds the last-clicked box's number.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keep each number matching its control's name (Text183 sets 83) so code reading T1 finds that
    ''' field.
    ''' </summary>
    Private Sub Text183_Click(sender As System.Object, e As System.EventArgs) Handles Text183.Click
        ' Each handler overwrites T1 instead of adding to it: clicking Text183 and then Text186
        ' leaves T1 at 86.
        T1 = 83
    End Sub

    Private Sub Text184_Click(sender As System.Object, e As System.EventArgs) Handles Text184.Click
        T1 = 84
    End Sub

    Private Sub Text185_Click(sender As System.Object, e As System.EventArgs) Handles Text185.Click
        T1 = 85
    End Sub

    Private Sub Text186_Click(sender As System.Object, e As System.EventArgs) Handles Text186.Click
        T1 = 86
    End Sub

    Private Sub Text187_Click(sender As System.Object, e As System.EventArgs) Handles Text187.Click
        T1 = 87
    End Sub

    Private Sub Text188_Click(sender As System.Object, e As System.EventArgs) Handles Text188.Click
        T1 = 88
    End Sub

    Private Sub Text189_Click(sender As System.Object, e As System.EventArgs) Handles Text189.Click
        ' This is the last handler here, so these clicks only set T1 to values from 83 to 89.
        T1 = 89
    End Sub

End Class
