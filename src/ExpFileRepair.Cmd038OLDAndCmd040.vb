' Two button handlers of the ExpFileRepair form rebuild data files in the operating directory. The
' first reads the product series table in CLASS.MDB and creates or updates matching BIGCLASS.MDB
' rows keyed by the first 15 characters of each series title. It then splits the two description
' fields into 80-character slices and sets BRAND on AUTODATA products whose numbers start with a
' series code. The second moves PIRECORD.MDB aside as PIRECORDNEW.MDB and copies its records into
' the PIRECORD.MDB present after ExpTableStru.AdoPiRcFile runs, skipping blank or already present
' P/I numbers. Both use shared connection and recordset fields opened with client cursors and Seek
' lookups on a named index.
Imports System.IO.Path
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports System.EventArgs
Imports ADODB.CursorLocationEnum
Imports ADODB
Imports JRO
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub Cmd038OLD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ExpTableStru.AdoAllFile()
        ' The connection string is built by concatenation, so the trailing semicolon kept in
        ' MdbAuto, Mdb10 and Mdb1 is what separates the data source from the password property.
        MdbAuto = OperDir + "ALLGROUP.MDB;"
        SqlAuto = "AUTODATA"
        ConnAuto = New ADODB.Connection
        RsAuto = New ADODB.Recordset
        ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" + PSWD + ";")
        RsAuto.CursorLocation = CursorLocationEnum.adUseClient
        RsAuto.Index = "NBR"
        RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        RsOpAuto = "Y"
        '=================
        '讀取產品系列檔
        Mdb10 = "C:\DVP\CLASS.MDB;"
        SqlString10 = "TABLE1"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        ' CLASS.MDB is opened from a fixed path rather than from OperDir like the other files.
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password='';")
        Rs10.CursorLocation = CursorLocationEnum.adUseClient
        Rs10.Index = "識別碼"
        Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        RsOp10 = "Y"
        '=================
        Call ExpBrarorexA.ClassificationFile()
        '=================
        '讀取產品系列記錄檔
        Mdb1 = OperDir + "BIGCLASS.MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseClient
        Rs1.Index = "CODE"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        RsOp1 = "Y"
        '=================
        Rs10.Requery(-1)
        Rs10.Index = "識別碼"
        Rs10.MoveFirst()                           '讀取CLASS.MDB資料
        Do While Not (Rs10.EOF)
            '=================
            If IsDBNull(Rs10.Fields("TITLE").Value) = False Then         '系列編號
                MNBR = Trim(Rs10.Fields("TITLE").Value)
            Else
                MNBR = ""
            End If
            If IsDBNull(Rs10.Fields("CLASSDES").Value) = False Then      '系列說明1
                MDS1 = Trim(Rs10.Fields("CLASSDES").Value)
            Else
                MDS1 = ""
            End If
            If IsDBNull(Rs10.Fields("CLASSDES2").Value) = False Then     '系列說明2
                MDS2 = Trim(Rs10.Fields("CLASSDES2").Value)
            Else
                MDS2 = ""
            End If
            ' Rows with a blank title are skipped. Otherwise the key is the first 15 characters of
            ' the title: an 18-character title is stored as its first 15, and two titles sharing
            ' those 15 characters land on the same BIGCLASS row, with the later one overwriting
            ' the descriptions.
            If Trim(MNBR) <> "" Then
                ' Requerying on every pass makes rows added on earlier passes visible to the Seek.
                Rs1.Requery(-1)
                Rs1.Index = "CODE"
                Rs1.Seek(Mid(MNBR, 1, 15), SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = True Then
                    ' A new row is first saved with adVarWChar fields set to "" and all other
                    ' fields set to 0, so no column is left Null.
                    Rs1.AddNew()
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If
                    Next
                    ' After this save RecordCount includes the new row, so the ITMREC set next
                    ' equals the new row count, e.g. 13 when the table held 12 rows.
                    Rs1.Update()
                    '================
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    Rs1.Fields("CODE").Value = Mid(MNBR, 1, 15)
                    Rs1.Fields("BIGDES1").Value = MDS1
                    Rs1.Fields("BIGDES2").Value = MDS2
                    Rs1.Update()
                Else
                    ' An existing row has only its Null fields filled with the same defaults
                    ' before its code and descriptions are refreshed from CLASS.MDB.
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(I).Value) = True Then
                            If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                Rs1.Fields(I).Value = ""
                            Else
                                Rs1.Fields(I).Value = 0
                            End If
                        End If
                        Rs1.Update()
                    Next
                    Rs1.Fields("CODE").Value = Mid(MNBR, 1, 15)
                    Rs1.Fields("BIGDES1").Value = MDS1
                    Rs1.Fields("BIGDES2").Value = MDS2
                    Rs1.Update()
                End If
            Else
            End If
            Rs10.MoveNext()
        Loop
        '=================
        Rs1.Requery(-1)
        Rs1.Index = "CODE"
        ' Each description is cut into slices starting at positions 1, 81 and 161, copied
        ' identically into the DESEN and DESCH columns. A 200-character BIGDES1 gives slot 1
        ' characters 1–80, slot 2 characters 81–160 and slot 3 characters 161–200. A slice
        ' starting past the end is empty, and characters past 240 are not copied.
        Rs1.MoveFirst()                          '更新 說明欄
        Do While Not (Rs1.EOF)
            Rs1.Fields("DESEN1").Value = Mid(Rs1.Fields("BIGDES1").Value, 1, 80)
            Rs1.Fields("DESEN2").Value = Mid(Rs1.Fields("BIGDES1").Value, 81, 80)
            Rs1.Fields("DESEN3").Value = Mid(Rs1.Fields("BIGDES1").Value, 161, 80)
            Rs1.Fields("DESEN4").Value = Mid(Rs1.Fields("BIGDES2").Value, 1, 80)
            Rs1.Fields("DESEN5").Value = Mid(Rs1.Fields("BIGDES2").Value, 81, 80)
            Rs1.Fields("DESEN6").Value = Mid(Rs1.Fields("BIGDES2").Value, 161, 80)
            Rs1.Fields("DESCH1").Value = Mid(Rs1.Fields("BIGDES1").Value, 1, 80)
            Rs1.Fields("DESCH2").Value = Mid(Rs1.Fields("BIGDES1").Value, 81, 80)
            Rs1.Fields("DESCH3").Value = Mid(Rs1.Fields("BIGDES1").Value, 161, 80)
            Rs1.Fields("DESCH4").Value = Mid(Rs1.Fields("BIGDES2").Value, 1, 80)
            Rs1.Fields("DESCH5").Value = Mid(Rs1.Fields("BIGDES2").Value, 81, 80)
            Rs1.Fields("DESCH6").Value = Mid(Rs1.Fields("BIGDES2").Value, 161, 80)
            Rs1.Update()
            Rs1.MoveNext()
        Loop
        '=================
        '創第一系列更新AUTODATA物件廠牌資料
        Rs1.Requery(-1)
        Rs1.Index = "CODE"
        Rs1.MoveFirst()
        Do While Not (Rs1.EOF)
            MBND = Trim(Rs1.Fields("CODE").Value)
            ' EE is the prefix width used when comparing product numbers; for code "AB" only the
            ' first two characters of each NBR are compared.
            EE = Len(MBND)
            GG = True
            RsAuto.Requery(-1)
            RsAuto.Index = "NBR"
            ' adSeekBeforeEQ positions on the NBR equal to the code, or just before where it would
            ' sort. The MoveNext below steps past that record, so the scan starts at the next
            ' record in NBR order.
            RsAuto.Seek(MBND, SeekEnum.adSeekBeforeEQ)
            If RsAuto.EOF = False Then       ' Then 有產品編號
                RsAuto.MoveNext()        '有相同廠牌之buf
                '=================
                '============================================
                ONBR = MBND
                ' The scan depends on NBR order keeping products with the same prefix together, so
                ' the first NBR whose first EE characters differ ends the loop. An empty CODE
                ' gives EE = 0, so every prefix is "" and the scan runs to the end of AUTODATA.
                Do While GG = True AndAlso RsAuto.EOF = False
                    MNBR = Mid(RsAuto.Fields("NBR").Value, 1, EE)
                    If MNBR = ONBR Then  ' If 於Buf內找到相同廠牌的產品數+1
                        RsAuto.Fields("BRAND").Value = MBND
                        RsAuto.Update()
                        GG = True
                    Else                 ' Else 到下一個不同廠牌時離開回第一個廠牌再掃
                        GG = False
                        ONBR = ""
                    End If
                    RsAuto.MoveNext()
                Loop
                '=================
                Rs1.MoveNext()
            Else                              ' Then 如Buf中 EOF ===> 廠牌不存在於Buf
                Rs1.MoveNext()
            End If
        Loop
        '=================
        Rs1.Close()
        Conn1.Close()
        '=================
        Rs10.Close()
        Conn10.Close()
        '=================
        RsAuto.Close()
        ConnAuto.Close()
        '=================
        MsgBox("finished !!!")
        '=================
    End Sub
    Private Sub Cmd040_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd040.Click
        ' PIRECORD.MDB is renamed below, so other workstations need to be out before answering
        ' Yes; answering No skips straight to closing the form.
        MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行------- !!", MsgBoxStyle.YesNo)
        If MsgResponse = vbYes Then
            ' A leftover PIRECORDNEW.MDB is deleted first so that the rename to that name can
            ' succeed.
            If Trim(Dir(OperDir + "PIRECORDNEW.MDB")) <> "" Then
                Kill(OperDir + "PIRECORDNEW.MDB")
            End If
            Rename(OperDir + "PIRECORD.MDB", OperDir & "PIRECORDNEW.MDB")
            '=================
            '開啟新複本
            Mdb12 = OperDir + "PIRECORDNEW.MDB;"
            SqlString12 = "PIRECORD"
            Conn12 = New ADODB.Connection
            Rs12 = New ADODB.Recordset
            Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs12.CursorLocation = CursorLocationEnum.adUseClient
            Rs12.Index = "PINUMBER"
            Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            RsOp12 = "Y"
            'RC ======================================================================================================
            Call ExpTableStru.AdoPiRcFile()
            '=================
            '開啟P/I 工作檔
            Mdb2 = OperDir + "PIRECORD.MDB;"
            ' The rename moved PIRECORD.MDB away, so this open needs a file at that path again
            ' after the AdoPiRcFile call.
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseClient
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            RsOp2 = "Y"
            '=================
            CC1 = Rs12.RecordCount
            BB1 = Rs12.Fields.Count
            BB = Rs2.Fields.Count
            ' Only field counts are compared, but the copy below pairs fields by position, so both
            ' tables must also list their fields in the same order. On a mismatch everything is
            ' closed and End terminates the whole application.
            If BB <> BB1 Then
                MsgBox("FIELD IS NOT THE SAME !!")
                Rs2.Close()
                Conn2.Close()
                RsOp2 = "N"
                Rs12.Close()
                Conn12.Close()
                RsOp12 = "N"
                Me.Close()
                End '結束應用程式
            End If
            AA = 1
            ' MoveFirst is called only when the copy has a record; an empty copy skips the loop.
            If Not Rs12.EOF Then Rs12.MoveFirst() '新複本
            Do While Not (Rs12.EOF)
                Text = "RS12 HAVE " & CC1 & " Rec now is " & AA
                PINO = Rs12.Fields("PINUMBER").Value
                If Trim(PINO) <> "" Then
                    Rs2.Requery(-1)
                    Rs2.Index = "PINUMBER"
                    ' A PINUMBER already in the target is left untouched, so only the first record
                    ' of a duplicate number is added, and blank numbers are never copied.
                    Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
                    If Rs2.EOF = True Then
                        Rs2.AddNew()
                        For I As Integer = 0 To Rs2.Fields.Count - 1
                            Rs2.Fields(I).Value = Rs12.Fields(I).Value
                        Next
                        Rs2.Update()
                    End If
                End If
                Rs12.MoveNext()
                AA = AA + 1
            Loop
            MsgBox("P/I 記錄檔 重作好了  !!!!")
            '=================
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"
        End If
        '=================
        MTN = "N"
        ' MTN is reset to "N" on both answers before the form closes and EXPALL is shown.
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
