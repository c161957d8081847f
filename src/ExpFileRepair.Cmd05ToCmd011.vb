' Rebuilds indexes on a Jet database and compacts it, or prepares an on-form prompt for a record
' key. Cmd05 (PIRECORD.MDB) and Cmd06 (QTRECORD.MDB) run the same steps. They ask for
' confirmation, then drop and recreate four indexes through an ADOX catalog bound to a
' password-protected ADODB connection. Next they close that connection, rename the file to an OLD
' copy, and compact the OLD copy back into the original file name. Cmd07 through Cmd011 set
' MaintainFile to a two-letter code and lay out Label10 and Text10, scaled by ScrRate and
' ScrRate2, for typing a key. Shared state lives in class or module fields such as Cat, CatConn,
' the AA1–DD1 flags, OldFile, NewFile, MTN and MaintainFile.
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub Cmd05_Click(sender As Object, e As EventArgs) Handles Cmd05.Click
        ' Runs before the Yes/No prompt, so it happens whichever answer is given.
        Call AdoPiRcFile()
        DbsName = OperDir & "PIRECORD.MDB"
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行維修 !!", MsgBoxStyle.YesNo)
        If MsgResponse = vbYes Then
            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
            Cat = New ADOX.Catalog
            CatConn = New ADODB.Connection
            ' The catalog works through this connection; the Finally below closes it even when an
            ' index call throws, so the file is released before the rename.
            CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "data source=" & DbsName & ";" & _
                "Jet OLEDB:Database Password=" & PSWD & ";")
            Try
            Cat.ActiveConnection = CatConn
            AA1 = ""
            BB1 = ""
            CC1 = ""
            DD1 = ""
            EE1 = ""

            ' Each flag is reset just above, so only indexes present now are marked; for example,
            ' if only TLE exists, only CC1 becomes "HAVE".
            For Z As Integer = 0 To Cat.Tables.Item("PIRECORD").Indexes.Count - 1
                If Cat.Tables.Item("PIRECORD").Indexes.Item(Z).Name = "PINUMBER" Then AA1 = "HAVE"
                If Cat.Tables.Item("PIRECORD").Indexes.Item(Z).Name = "ODRNBR" Then BB1 = "HAVE"
                If Cat.Tables.Item("PIRECORD").Indexes.Item(Z).Name = "TLE" Then CC1 = "HAVE"
                If Cat.Tables.Item("PIRECORD").Indexes.Item(Z).Name = "ODRDTE" Then DD1 = "HAVE"
            Next Z
            ' Deleting existing indexes first keeps Append from failing on a duplicate name, and
            ' doing it after the scan avoids shrinking the collection while it is being walked.
            If AA1 = "HAVE" Then Cat.Tables.Item("PIRECORD").Indexes.Delete("PINUMBER")
            If BB1 = "HAVE" Then Cat.Tables.Item("PIRECORD").Indexes.Delete("ODRNBR")
            If CC1 = "HAVE" Then Cat.Tables.Item("PIRECORD").Indexes.Delete("TLE")
            If DD1 = "HAVE" Then Cat.Tables.Item("PIRECORD").Indexes.Delete("ODRDTE")
            ' Each index is built on the column of the same name, so all four exist afterwards
            ' whether or not they did before.
            Cat.Tables.Item("PIRECORD").Indexes.Append("PINUMBER", "PINUMBER")
            Cat.Tables.Item("PIRECORD").Indexes.Append("ODRNBR", "ODRNBR")
            Cat.Tables.Item("PIRECORD").Indexes.Append("TLE", "TLE")
            Cat.Tables.Item("PIRECORD").Indexes.Append("ODRDTE", "ODRDTE")
            Finally
            ' Jet keeps the .MDB open while connected, so this close must come before the Rename
            ' below.
            CatConn.Close()
            End Try
            CatConn = Nothing
            Cat = Nothing
            ' Dir returns "" when the file is absent. A leftover OLD copy is deleted first,
            ' because Rename fails if the target name exists.
            If Trim(Dir(OperDir & "PIRECORDOLD.MDB")) <> "" Then
                Kill(OperDir & "PIRECORDOLD.MDB")
                ' Both names carry OperDir, so the renamed file stays in OperDir.
                Rename(OperDir & "PIRECORD.MDB", OperDir & "PIRECORDOLD.MDB")
            Else
                Rename(OperDir & "PIRECORD.MDB", OperDir & "PIRECORDOLD.MDB")
            End If

            ' The compaction reads the renamed OLD file and writes a new file under the original
            ' name, leaving PIRECORDOLD.MDB as the pre-compaction copy.
            JRO = New JRO.JetEngine

            OldFile = OperDir & "PIRECORDOLD.MDB"
            NewFile = OperDir & "PIRECORD.MDB"
            Me.Text = "系統正在壓縮 [官票記錄] 檔 !!!!!!  請等待 !!!!"

            ' CompactDatabase fails if the destination exists; the rename above guarantees
            ' PIRECORD.MDB is gone. Engine=5 makes the output a Jet 4.0 format file.
            JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile & ";Jet OLEDB:Compact without Replica Repair=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFile & ";Jet OLEDB:Engine=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

            MsgBox("維修好了  !!!!")
            ' MTN is set to "N" only on this completed path; the No branch leaves it unchanged.
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        Else
            ' No connection was opened on this branch, so only the catalog reference is cleared
            ' before returning to EXPALL.
            Cat = Nothing
            Me.Close()
            EXPALL.Show()
        End If

    End Sub
    ''' <summary>
    ''' Same sequence as Cmd05, applied to QTRECORD.MDB, its QTRECORD table and the same four index
    ''' names.
    ''' </summary>
    Private Sub Cmd06_Click(sender As Object, e As EventArgs) Handles Cmd06.Click
        Call AdoQtrcFile()
        DbsName = OperDir & "QTRECORD.MDB"
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行維修 !!", MsgBoxStyle.YesNo)
        If MsgResponse = vbYes Then

            strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
            Cat = New ADOX.Catalog
            CatConn = New ADODB.Connection
            CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "data source=" & DbsName & ";" & _
                "Jet OLEDB:Database Password=" & PSWD & ";")
            Try
            Cat.ActiveConnection = CatConn
            AA1 = ""
            BB1 = ""
            CC1 = ""
            DD1 = ""
            EE1 = ""

            ' Same scan-then-delete-then-append order as for PIRECORD, for the same duplicate-name
            ' reason.
            For Z As Integer = 0 To Cat.Tables.Item("QTRECORD").Indexes.Count - 1
                If Cat.Tables.Item("QTRECORD").Indexes.Item(Z).Name = "PINUMBER" Then AA1 = "HAVE"
                If Cat.Tables.Item("QTRECORD").Indexes.Item(Z).Name = "ODRNBR" Then BB1 = "HAVE"
                If Cat.Tables.Item("QTRECORD").Indexes.Item(Z).Name = "TLE" Then CC1 = "HAVE"
                If Cat.Tables.Item("QTRECORD").Indexes.Item(Z).Name = "ODRDTE" Then DD1 = "HAVE"
            Next Z
            If AA1 = "HAVE" Then Cat.Tables.Item("QTRECORD").Indexes.Delete("PINUMBER")
            If BB1 = "HAVE" Then Cat.Tables.Item("QTRECORD").Indexes.Delete("ODRNBR")
            If CC1 = "HAVE" Then Cat.Tables.Item("QTRECORD").Indexes.Delete("TLE")
            If DD1 = "HAVE" Then Cat.Tables.Item("QTRECORD").Indexes.Delete("ODRDTE")
            Cat.Tables.Item("QTRECORD").Indexes.Append("PINUMBER", "PINUMBER")
            Cat.Tables.Item("QTRECORD").Indexes.Append("ODRNBR", "ODRNBR")
            Cat.Tables.Item("QTRECORD").Indexes.Append("TLE", "TLE")
            Cat.Tables.Item("QTRECORD").Indexes.Append("ODRDTE", "ODRDTE")
            Finally
            ' Closing here is required before QTRECORD.MDB can be renamed.
            CatConn.Close()
            End Try
            CatConn = Nothing
            Cat = Nothing
            ' A leftover QTRECORDOLD.MDB is removed first so the Rename target is free.
            If Trim(Dir(OperDir & "QTRECORDOLD.MDB")) <> "" Then
                Kill(OperDir & "QTRECORDOLD.MDB")
                Rename(OperDir & "QTRECORD.MDB", OperDir & "QTRECORDOLD.MDB")
            Else
                Rename(OperDir & "QTRECORD.MDB", OperDir & "QTRECORDOLD.MDB")
            End If

            JRO = New JRO.JetEngine

            OldFile = OperDir & "QTRECORDOLD.MDB"
            NewFile = OperDir & "QTRECORD.MDB"
            Me.Text = "系統正在壓縮 [報價記錄] 檔 !!!!!!  請等待 !!!!"

            ' Compacts QTRECORDOLD.MDB into a fresh QTRECORD.MDB; the destination name is free
            ' because of the rename above.
            JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile & ";Jet OLEDB:Compact without Replica Repair=False;Jet OLEDB:Database Password=YOUR_DB_PASSWORD", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFile & ";Jet OLEDB:Engine=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")

            MsgBox("維修好了  !!!!")
            MTN = "N"
            Me.Close()
            EXPALL.Show()
        Else
            Cat = Nothing
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    ''' <summary>
    ''' Sets MaintainFile to "PI" and shows the key prompt; the label begins 50 scaled units from
    ''' the top and left, and Text10 sits directly to its right.
    ''' </summary>
    Private Sub Cmd07_Click(sender As Object, e As EventArgs) Handles Cmd07.Click
        MaintainFile = "PI"
        Label10.Visible = True
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "請輸入你要維修的官票[P/I]編號後, 按 ENTER 鍵 !!"
        Text10.Visible = True
        ' Text10 shares the label's Top and Height; with ScrRate2 = 1, Left is 50 + 5000 = 5050.
        Text10.Top = Label10.Top
        Text10.Left = Label10.Left + Label10.Width
        Text10.Height = Label10.Height
        Text10.Width = ScrRate2 * 2000
        Text10.Text = ""
        ' Clearing the box and capping it at 14 characters gives each prompt a fresh,
        ' length-limited entry.
        Text10.MaxLength = 14
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Same layout as Cmd07, with MaintainFile "QT" and a 14-character limit.
    ''' </summary>
    Private Sub Cmd08_Click(sender As Object, e As EventArgs) Handles Cmd08.Click
        MaintainFile = "QT"
        Label10.Visible = True
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "請輸入你要維修的報價單[QT]編號後, 按 ENTER 鍵 !!"
        Text10.Visible = True
        Text10.Top = Label10.Top
        Text10.Left = Label10.Left + Label10.Width
        Text10.Height = Label10.Height
        Text10.Width = ScrRate2 * 2000
        Text10.Text = ""
        Text10.MaxLength = 14
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Same layout, with MaintainFile "FA"; its 8-character limit is the shortest of these prompts.
    ''' </summary>
    Private Sub Cmd09_Click(sender As Object, e As EventArgs) Handles Cmd09.Click
        MaintainFile = "FA"
        Label10.Visible = True
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "請輸入你要維修的工廠代碼後, 按 ENTER 鍵 !!"
        Text10.Visible = True
        Text10.Top = Label10.Top
        Text10.Left = Label10.Left + Label10.Width
        Text10.Height = Label10.Height
        Text10.Width = ScrRate2 * 2000
        Text10.Text = ""
        Text10.MaxLength = 8
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Same layout, with MaintainFile "CS" and a 14-character limit.
    ''' </summary>
    Private Sub Cmd010_Click(sender As Object, e As EventArgs) Handles Cmd010.Click
        MaintainFile = "CS"
        Label10.Visible = True
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "請輸入你要維修的客戶簡名後, 按 ENTER 鍵 !!"
        Text10.Visible = True
        Text10.Top = Label10.Top
        Text10.Left = Label10.Left + Label10.Width
        Text10.Height = Label10.Height
        Text10.Width = ScrRate2 * 2000
        Text10.Text = ""
        Text10.MaxLength = 14
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Same layout, with MaintainFile "CN" and a 14-character limit.
    ''' </summary>
    Private Sub Cmd011_Click(sender As Object, e As EventArgs) Handles Cmd011.Click
        MaintainFile = "CN"
        Label10.Visible = True
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "請輸入你要維修的國家代碼後, 按 ENTER 鍵 !!"
        Text10.Visible = True
        Text10.Top = Label10.Top
        Text10.Left = Label10.Left + Label10.Width
        Text10.Height = Label10.Height
        Text10.Width = ScrRate2 * 2000
        Text10.Text = ""
        Text10.MaxLength = 14
        Text10.Focus()
    End Sub
End Class
