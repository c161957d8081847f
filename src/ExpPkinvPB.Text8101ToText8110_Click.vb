' Records which of ten text boxes on the form the user last clicked by writing a code into the
' form's T1 field. Each box's Click handler sets the code. Every click overwrites the previous
' value, so T1 holds only the most recent box.
Imports System.Data.SqlClient
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each handler stores the trailing number of its control's name, e.g. Text8101 gives 101, so
    ''' codes run 101 to 110.
    ''' </summary>
    Private Sub Text8101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8101.Click
        ' Click fires on mouse clicks but not when focus arrives by the Tab key, so moving into a
        ' box by keyboard leaves T1 unchanged.
        T1 = 101
    End Sub 
    Private Sub Text8102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8102.Click
        T1 = 102
    End Sub 
    Private Sub Text8103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8103.Click
        T1 = 103
    End Sub 
    Private Sub Text8104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8104.Click
        T1 = 104
    End Sub
    Private Sub Text8105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8105.Click
        T1 = 105
    End Sub 
    Private Sub Text8106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8106.Click
        T1 = 106
    End Sub 
    Private Sub Text8107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8107.Click
        T1 = 107
    End Sub 
    Private Sub Text8108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8108.Click
        T1 = 108
    End Sub 
    Private Sub Text8109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8109.Click
        T1 = 109
    End Sub 
    ''' <summary>
    ''' Text8110 gives 110, the top of the range, because the code comes from the name's last three
    ''' digits rather than the box's position.
    ''' </summary>
    Private Sub Text8110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8110.Click
        T1 = 110
    End Sub

End Class
