' Records which of the ten boxes Text8101 to Text8110 was last clicked, opens the customer-list
' table, and sets input length limits on the form's text boxes. Each click handler stores a number
' from 101 to 110 in the shared field T1, and other code can read it to know which box is active.
' OpenRs29 calls AdoCstmList first, then opens CSTMLIST.MDB in the OCstmDir folder with the
' password PSWD, and sets RsOp29 to "Y" once the table is open. Text8Length gives fixed limits to
' most boxes, but the limits for Text823 to Text832 depend on the PRTFORM code.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number stored is the box's name suffix, so clicking Text8101 leaves T1 = 101.
    ''' </summary>
    Private Sub Text8101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8101.Click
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

    Private Sub Text8110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8110.Click
        T1 = 110
    End Sub

    Public Sub OpenRs29()
        AdoCstmList()
        ' The trailing semicolon is what separates the fields of the connection string, giving
        ' "Data Source=<dir>CSTMLIST.MDB;Jet OLEDB:Database Password=...".
        Mdb29 = OCstmDir & "CSTMLIST.MDB;"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' The server-side cursor set here and the adCmdTableDirect open below let the Jet provider
        ' use the table's SNME index.
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs29.Index = "SNME"
        SqlString29 = "CSTMLIST"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, CInt(ADODB.CommandTypeEnum.adCmdTableDirect))
        ' This flag is reached only if Open did not throw, so "Y" means the recordset really
        ' opened.
        RsOp29 = "Y"
    End Sub


    Public Sub Text8Length()

        Text80.MaxLength = 30
        Text81.MaxLength = 30
        Text82.MaxLength = 30
        Text83.MaxLength = 30
        Text84.MaxLength = 30
        Text85.MaxLength = 30
        Text86.MaxLength = 30
        Text87.MaxLength = 30
        Text88.MaxLength = 30
        Text89.MaxLength = 30
        Text810.MaxLength = 20
        Text811.MaxLength = 20
        Text812.MaxLength = 20
        Text813.MaxLength = 20
        Text814.MaxLength = 20
        Text815.MaxLength = 20
        Text816.MaxLength = 20
        Text817.MaxLength = 20
        Text818.MaxLength = 20
        Text819.MaxLength = 20

        Text820.MaxLength = 80
        Text821.MaxLength = 80
        Text822.MaxLength = 30

        ' There are twelve codes that select the tighter limits, for example Text823 gets 14
        ' characters instead of 80. Any other value, including an empty one, takes the Else
        ' branch.
        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "NCMINV" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" _
            Or PRTFORM = "WTPRNT" Or PRTFORM = "WTEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPK" Then
            Text823.MaxLength = 14
            Text824.MaxLength = 50
            Text825.MaxLength = 30
            Text826.MaxLength = 50
            Text827.MaxLength = 60
            Text828.MaxLength = 60
            Text829.MaxLength = 60
            Text830.MaxLength = 55
            Text831.MaxLength = 51
            Text832.MaxLength = 51
            ' Text8101 gets 60 characters in both branches.
            Text8101.MaxLength = 60
        Else
            Text823.MaxLength = 80
            Text824.MaxLength = 80
            Text825.MaxLength = 80
            Text826.MaxLength = 80
            Text827.MaxLength = 80
            Text828.MaxLength = 80
            Text829.MaxLength = 60
            Text830.MaxLength = 60
            Text831.MaxLength = 60
            Text8101.MaxLength = 60
        End If


    End Sub

End Class
