' Repairs three Jet databases from maintenance buttons on a form. One handler rebuilds four
' single-column indexes on the customer list through an ADOX catalog. The other two run one
' routine on the quotation and order history files: delete leading records with a blank NBR or
' OURNBR, fill null fields, renumber ITMREC from 1 to the record count, then move the file aside
' as the OLD copy and compact it back under its original name with JRO. Every path sets the shared
' MTN flag to "N", closes this form and shows EXPALL.
Imports System.Data.OleDb
Imports ADOX
Imports ADODB
Imports Microsoft.VisualBasic
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the SNME, NAMEA, CNTY and TEL1 indexes of table CSTMLIST in CSTMLIST.MDB under
    ''' OCstmDir; each index is named after the one column it covers.
    ''' </summary>
    Private Sub Cmd02_Click(sender As Object, e As System.EventArgs) Handles Cmd02.Click
        AdoCstmList()
        DbsName = OCstmDir & "CSTMLIST.MDB"
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"
        Cat = New ADOX.Catalog
        ' The Try begins after Open, so if opening fails there is no connection for the Finally to
        ' close.
        CatConn = New ADODB.Connection : CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        Try
        Cat.ActiveConnection = CatConn

        '先檢查是否有所需的INDEX INDEX
        AA1 = "" : BB1 = "" : CC1 = "" : DD1 = "" : EE1 = ""

        ' This loop only notes which indexes exist; deleting inside it would shift the positions
        ' being walked.
        For D1 As Integer = 0 To Cat.Tables("CSTMLIST").Indexes.Count - 1
            If Cat.Tables("CSTMLIST").Indexes.Item(D1).Name = "SNME" Then AA1 = "HAVE"
            If Cat.Tables("CSTMLIST").Indexes.Item(D1).Name = "NAMEA" Then BB1 = "HAVE"
            If Cat.Tables("CSTMLIST").Indexes.Item(D1).Name = "CNTY" Then CC1 = "HAVE"
            If Cat.Tables("CSTMLIST").Indexes.Item(D1).Name = "TEL1" Then DD1 = "HAVE"
        Next

        If AA1 = "HAVE" Then Cat.Tables("CSTMLIST").Indexes.Delete("SNME")
        If BB1 = "HAVE" Then Cat.Tables("CSTMLIST").Indexes.Delete("NAMEA")
        If CC1 = "HAVE" Then Cat.Tables("CSTMLIST").Indexes.Delete("CNTY")
        If DD1 = "HAVE" Then Cat.Tables("CSTMLIST").Indexes.Delete("TEL1")

        ' Append with a name and a column creates the index on that column; it runs after the
        ' deletes so no name is added twice.
        Cat.Tables("CSTMLIST").Indexes.Append("SNME", "SNME")
        Cat.Tables("CSTMLIST").Indexes.Append("NAMEA", "NAMEA")
        Cat.Tables("CSTMLIST").Indexes.Append("CNTY", "CNTY")
        Cat.Tables("CSTMLIST").Indexes.Append("TEL1", "TEL1")
        Finally
        CatConn.Close()
        End Try
        CatConn = Nothing : Cat = Nothing

        MsgBox("維修好了  !!!!") : MTN = "N" : Me.Close() : EXPALL.Show()
    End Sub
    ''' <summary>
    ''' Cleans, renumbers and compacts QTSTATU.MDB under OperDir; workstations must leave first
    ''' because the file is renamed and rebuilt. Answering No only returns to EXPALL.
    ''' </summary>
    Private Sub Cmd03_Click(sender As Object, e As System.EventArgs) Handles Cmd03.Click
        MTN = "N"
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行維修 !!", vbYesNo)
        If MsgResponse = vbYes Then
            '開啟檔案 連線字串 開啟連線 開啟RS 傳回Table  SQL "QTSTATU" Provider = "Microsoft.Jet.OLEDB.4.0"
            AdoQtstatu() : ConnQtst = New Connection() : RsQtst = New Recordset() : MdbQtst = OperDir & "QTSTATU.MDB" & ";"
            ' MdbQtst already ends with ";", which separates Data Source from the password
            ' setting.
            ConnQtst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbQtst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsQtst.CursorLocation = CursorLocationEnum.adUseClient
            SqlQtst = "QTSTATU" : RsQtst.Open(SqlQtst, ConnQtst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic) : RsOpQtst = "Y"
            Me.Text = "系統正在檢查 [報價歷史記錄] 檔 !!!!!!  請等待 !!!!"

            If RsQtst.EOF = False Then RsQtst.MoveFirst()
            ' Deletes records from the front while NBR or OURNBR is null or blank; on the first
            ' record with both filled it jumps past the end, so EOF ends the loop. For records
            ' [blank, blank, good, blank], the first two are deleted and the rest kept.
            Do While RsQtst.EOF = False
                If IsDBNull(RsQtst.Fields("NBR").Value) OrElse IsDBNull(RsQtst.Fields("OURNBR").Value) OrElse Trim(RsQtst.Fields("NBR").Value) = "" OrElse Trim(RsQtst.Fields("OURNBR").Value) = "" Then
                    RsQtst.Delete() : RsQtst.Update() : RsQtst.MoveNext()
                Else
                    RsQtst.MoveLast() : RsQtst.MoveNext()
                End If
            Loop
            ' Requery drops the deleted rows from RecordCount and the positions used below.
            RsQtst.Requery()
            ' On an empty set MoveLast raises error 3021, which jumps to L0 and gives a stored
            ' count of 0; otherwise TRecQtst takes ITMREC of the last record.
            On Error GoTo L0
            RsQtst.MoveLast()
            RsQtst.MoveLast()
L0:
            If Err.Number = 3021 Then TRecQtst = 0 Else TRecQtst = RsQtst.Fields("ITMREC").Value
            BB1 = RsQtst.RecordCount
            If BB1 > 0 Then
                ' When the last ITMREC already equals the record count the file counts as numbered
                ' and is left unchanged.
                If TRecQtst = BB1 Then
                Else
                    REC = 1
                    ' Walks from the last record to the first: nulls become "" for type 202 text
                    ' fields and 0 for other types, and ITMREC counts down from the total. With 3
                    ' records, ITMREC becomes 3, 2 and 1 from last to first.
                    RsQtst.MoveLast()
                    Do While RsQtst.BOF = False
                        Me.Text = "[報價歷史記錄] 檔有問題, 系統在修進行修復 共有: " & BB1 & " 筆資料, 做到: " & REC & "筆 !!"
                        For I As Integer = 0 To RsQtst.Fields.Count - 1
                            If IsDBNull(RsQtst.Fields(I).Value) Then
                                If RsQtst.Fields(I).Type = 202 Then                 '頇要判斷欄位型態, 字串用""
                                    RsQtst.Fields(I).Value = ""
                                Else
                                    RsQtst.Fields(I).Value = 0
                                End If
                                RsQtst.Update()
                            End If
                        Next I
                        ' No Update follows this assignment; the MovePrevious below commits the
                        ' pending edit, as ADO does when leaving an edited record.
                        RsQtst.Fields("ITMREC").Value = BB1
                        BB1 = BB1 - 1
                        REC = REC + 1
                        RsQtst.MovePrevious()
                    Loop

                End If
            End If
            ' Both are closed before the rename, as an open connection keeps the MDB in use.
            RsQtst.Close()
            ConnQtst.Close()
            RsOpQtst = "N"
            Me.Text = "系統正在維修 [報價歷史記錄] 檔 !!!!!! 要比較久的時間,   請等待 !!!!"
            ' MTN stays "Y" while the file is renamed and compacted.
            MTN = "Y"
            '維修ACCESS檔
            If Trim(Dir(OperDir & "QTSTATUOLD.MDB", vbNormal)) <> "" Then
                Kill(OperDir & "QTSTATUOLD.MDB")
                Rename(OperDir & "QTSTATU.MDB", OperDir & "QTSTATUOLD.MDB")
            Else
                Rename(OperDir & "QTSTATU.MDB", OperDir & "QTSTATUOLD.MDB")
            End If

            JRO = New JRO.JetEngineClass
            OldFile = OperDir & "QTSTATUOLD.MDB"
            NewFile = OperDir & "QTSTATU.MDB"
            Me.Text = "系統正在壓縮 [報價歷史記錄] 檔 !!!!!!  請等待 !!!!"
            ' Compaction reads the OLD copy and writes a new QTSTATU.MDB, so the OLD file keeps
            ' the pre-compaction data.
            JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile & ";" & "Jet OLEDB:Compact without Replica Repair=False;" & _
                     "Jet OLEDB:Database Password=YOUR_DB_PASSWORD", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFile & ";" & _
                     "Jet OLEDB:Engine=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            MsgBox("維修好了  !!!!") : MTN = "N" : Me.Close() : EXPALL.Show()
        Else
            MTN = "N" : Me.Close() : EXPALL.Show()
        End If
    End Sub
    ''' <summary>
    ''' Same steps as Cmd03 on ODSTATU.MDB and its ODSTATU table using the Odst variables; a change
    ''' to one routine usually belongs in both.
    ''' </summary>
    Private Sub Cmd04_Click(sender As Object, e As System.EventArgs) Handles Cmd04.Click
        MTN = "N"
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行維修 !!", vbYesNo)
        If MsgResponse = vbYes Then
            '開啟檔案 連線字串 開啟連線 開啟RS 傳回Table  SQL "ODSTATU" Provider = "Microsoft.Jet.OLEDB.4.0"
            AdoOdstatu() : ConnOdst = New Connection() : RsOdst = New Recordset() : MdbOdst = OperDir & "ODSTATU.MDB" & ";"
            ConnOdst.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbOdst & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsOdst.CursorLocation = CursorLocationEnum.adUseClient
            SqlOdst = "ODSTATU" : RsOdst.Open(SqlOdst, ConnOdst, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic) : RsOpOdst = "Y"
            Me.Text = "系統正在檢查 [成交歷史記錄] 檔 !!!!!!  請等待 !!!!"

            If RsOdst.EOF = False Then RsOdst.MoveFirst()
            Do While RsOdst.EOF = False
                If IsDBNull(RsOdst.Fields("NBR").Value) OrElse IsDBNull(RsOdst.Fields("OURNBR").Value) OrElse Trim(RsOdst.Fields("NBR").Value) = "" OrElse Trim(RsOdst.Fields("OURNBR").Value) = "" Then
                    RsOdst.Delete() : RsOdst.Update() : RsOdst.MoveNext()
                Else
                    RsOdst.MoveLast() : RsOdst.MoveNext()
                End If
            Loop
            RsOdst.Requery()
            On Error GoTo L0
            RsOdst.MoveLast()
            RsOdst.MoveLast()
L0:
            ' As in Cmd03, error 3021 from MoveLast on an empty set gives TRecOdst 0.
            If Err.Number = 3021 Then TRecOdst = 0 Else TRecOdst = RsOdst.Fields("ITMREC").Value
            BB1 = RsOdst.RecordCount
            If BB1 > 0 Then
                If TRecOdst = BB1 Then
                Else
                    REC = 1
                    RsOdst.MoveLast()
                    Do While RsOdst.BOF = False
                        Me.Text = "[成交歷史記錄] 檔有問題, 系統在修進行修復 共有: " & BB1 & " 筆資料, 做到: " & REC & "筆 !!"
                        For I As Integer = 0 To RsOdst.Fields.Count - 1
                            If IsDBNull(RsOdst.Fields(I).Value) Then
                                If RsOdst.Fields(I).Type = 202 Then                 '頇要判斷欄位型態, 字串用""
                                    RsOdst.Fields(I).Value = ""
                                Else
                                    RsOdst.Fields(I).Value = 0
                                End If
                                RsOdst.Update()
                            End If
                        Next I
                        ' Committed by the MovePrevious that follows; after the loop the first
                        ' record holds ITMREC 1.
                        RsOdst.Fields("ITMREC").Value = BB1
                        BB1 = BB1 - 1
                        REC = REC + 1
                        RsOdst.MovePrevious()
                    Loop

                End If
            End If
            RsOdst.Close()
            ConnOdst.Close()
            RsOpOdst = "N"
            Me.Text = "系統正在維修 [成交歷史記錄] 檔 !!!!!! 要比較久的時間,   請等待 !!!!"
            MTN = "Y"
            '維修ACCESS檔
            If Trim(Dir(OperDir & "ODSTATUOLD.MDB", vbNormal)) <> "" Then
                Kill(OperDir & "ODSTATUOLD.MDB")
                Rename(OperDir & "ODSTATU.MDB", OperDir & "ODSTATUOLD.MDB")
            Else
                Rename(OperDir & "ODSTATU.MDB", OperDir & "ODSTATUOLD.MDB")
            End If
            JRO = New JRO.JetEngineClass
            OldFile = OperDir & "ODSTATUOLD.MDB"
            NewFile = OperDir & "ODSTATU.MDB"
            Me.Text = "系統正在壓縮 [成交歷史記錄] 檔 !!!!!!  請等待 !!!!"
            JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile & ";" & "Jet OLEDB:Compact without Replica Repair=False;" & _
                     "Jet OLEDB:Database Password=YOUR_DB_PASSWORD", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFile & ";" & _
                     "Jet OLEDB:Engine=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            MsgBox("維修好了  !!!!") : MTN = "N" : Me.Close() : EXPALL.Show()
        Else
            ' Declining the prompt changes no file and returns to EXPALL.
            MTN = "N" : Me.Close() : EXPALL.Show()
        End If
    End Sub
End Class
