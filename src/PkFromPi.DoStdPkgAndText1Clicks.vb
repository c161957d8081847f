' Copies packing figures from the current Rs1 row into Rs5 and, when that row names a factory,
' into the matching row of that factory's own Access database, and records in T1 which of eighteen
' text boxes was last clicked. DoStdPkgToPiFcty saves Rs5 first, so that write stands even when
' the factory step is skipped. The factory step opens its own Conn8 and Rs8, flags them through
' RsOp8, and closes both before returning. The click handlers share T1 and give each box a fixed
' index.
Imports System.Math
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form
    Sub DoStdPkgToPiFcty()
        Rs5.Fields("NW").Value = Rs1.Fields("NW").Value
        Rs5.Fields("GW").Value = Rs1.Fields("GW").Value
        Rs5.Fields("QNTY").Value = Rs1.Fields("SQ").Value
        Rs5.Fields("PACK").Value = Rs1.Fields("MEA").Value
        ' MEA is stored per unit, as the Rs1 total divided by SQ and rounded to four places: for
        ' example, 12.5 / 3 gives 4.1667.
        Rs5.Fields("MEA").Value = Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)
        Rs5.Update()
        ' A blank factory code ends the method here, after Rs5 has already been saved.
        If Trim(Rs1.Fields("FCTY").Value) = "" Then Exit Sub
        MFA = Rs1.Fields("FCTY").Value
        AdoFctyFile()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        ' The trailing semicolon closes the Data Source part, so the password setting can follow
        ' directly in the connection string.
        Mdb8 = OFctyDir & MFA & ".MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Seek needs a server-side cursor, a table opened with adCmdTableDirect, and Index set
        ' before Open.
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        SqlString8 = "TABLE1"
        Rs8.Index = "NBR"
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"
        Rs8.Seek(Rs1.Fields("NBR").Value, ADODB.SeekEnum.adSeekFirstEQ)
        ' When no row has this NBR, the factory table is left unchanged, but the recordset and
        ' connection are still closed.
        If Rs8.EOF = False Then
            Rs8.Fields("QNTY").Value = Rs1.Fields("SQ").Value
            Rs8.Fields("PACK").Value = Rs1.Fields("MEA").Value
            Rs8.Fields("NW").Value = Rs1.Fields("NW").Value
            Rs8.Fields("GW").Value = Rs1.Fields("GW").Value
            Rs8.Fields("MEA").Value = Round(Rs1.Fields("MEA").Value / Rs1.Fields("SQ").Value, 4)
            Rs8.Update()
        End If
        Rs8.Close()
        Conn8.Close()
        ' RsOp8 reads Y only while Rs8 is open.
        RsOp8 = "N"
        MFA = ""
    End Sub

    ''' <summary>
    ''' Each box sets T1 from its name's suffix after Text1, so Text10 gives 0 and so on up to
    ''' Text117, which gives 17.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    Private Sub Text11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    Private Sub Text110_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    Private Sub Text117_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub
End Class
