' Copies a package's net and gross weight, quantity, pack and per-unit measure from the Rs1 row
' into the current Rs5 row. When that row names a factory, it writes the same values into the
' matching record of that factory's own Jet database. That database is opened, searched by NBR,
' updated and closed within one call, with RsOp8 set to "Y" while it is open and MFA holding the
' factory name. The click handlers store in T1 which of eighteen text boxes was clicked last.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Public Sub DoStdPkgToPiFcty()
        Rs5("NW").Value = Rs1("NW").Value
        Rs5("GW").Value = Rs1("GW").Value
        Rs5("QNTY").Value = Rs1("SQ").Value
        Rs5("PACK").Value = Rs1("MEA").Value
        ' Per-unit measure is the total MEA divided by SQ, rounded to four places: MEA 2.5 and SQ
        ' 3 give 0.8333.
        Rs5("MEA").Value = Math.Round(Rs1("MEA").Value / Rs1("SQ").Value, 4)
        Rs5.Update()
        ' Only a non-blank factory code leads to the factory copy; an empty or all-space code
        ' stops after Rs5.
        If Trim(Rs1("FCTY").Value) <> "" Then
            ' MFA is set before AdoFctyFile runs and reset to empty once the factory database is
            ' closed.
            MFA = Rs1("FCTY").Value
            AdoFctyFile()
            Conn8 = New ADODB.Connection
            Rs8 = New ADODB.Recordset
            ' Mdb8 keeps its trailing semicolon so it ends the Data Source attribute before the
            ' password is appended.
            Mdb8 = OFctyDir & MFA & ".MDB;"
            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Seek needs a server-side cursor, an Index chosen before Open and a table-direct
            ' command, so these settings must stay together.
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            Rs8.Index = "NBR"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
            Rs8.Seek(Rs1("NBR").Value)
            ' EOF after Seek means no record has this NBR, and the factory file is left unchanged.
            If Rs8.EOF = False Then
                Rs8("QNTY").Value = Rs1("SQ").Value
                Rs8("PACK").Value = Rs1("MEA").Value
                Rs8("NW").Value = Rs1("NW").Value
                Rs8("GW").Value = Rs1("GW").Value
                Rs8("MEA").Value = Math.Round(Rs1("MEA").Value / Rs1("SQ").Value, 4)
                Rs8.Update()
            End If
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
            MFA = ""
        End If
    End Sub
    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        ' T1 is 0 for Text10 and rises by one per box, up to 17 for Text117.
        T1 = 0
    End Sub

    Private Sub Text11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2

    End Sub

    Private Sub Text13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub
    Private Sub Text112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12

    End Sub

    Private Sub Text113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13

    End Sub

    Private Sub Text114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    Private Sub Text117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub
End Class
