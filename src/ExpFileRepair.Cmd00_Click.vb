' Rebuilds the indexes of two Jet databases from a maintenance form, then returns to the EXPALL
' form. Cmd00 drops and recreates the NBR, OURNBR and BRAND indexes on AUTODATA in ALLGROUP.MDB.
' It then renames the file to ALLGROUPOLD.MDB and compacts it back under the original name. If the
' first rebuild raises an error other than the two it accepts, it fills Null fields in every
' AUTODATA record and rebuilds again. ALLGROUPOLD.MDB is deleted only after a compaction returns,
' so finding it means an earlier repair stopped partway; Cmd01 rebuilds five FCTYLIST indexes
' without compacting, and both share the form-level Cat, CatConn and flag variables.
Imports ADODB
Imports ADOX
Imports JRO

Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    Private Sub Cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        DbsName = OperDir & "ALLGROUP.MDB"
        ' Dir returns an empty string when the file is missing, which leads to the not-found
        ' message in the outer Else.
        If Trim(Dir(DbsName, FileAttribute.Normal)) <> "" Then
            ' From here any runtime error jumps to L0, which is also reached by plain fall-through
            ' after a clean rebuild, so the code after L0 chooses its path from Err.Number alone.
            On Error GoTo L0
            AdoAllFile()
            ' The user is warned that all workstations must leave the system, and only Yes
            ' proceeds; No jumps to L1, which closes this form and shows EXPALL.
            MsgResponse = MsgBox("請通知所有工作站跳出系統 !!!  是否現在進行維修 !!", MsgBoxStyle.YesNo)
            If MsgResponse = vbYes Then
                Cat = New ADOX.Catalog
                CatConn = New ADODB.Connection
                CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
                Cat.ActiveConnection = CatConn


                AA1 = ""
                BB1 = ""
                CC1 = ""
                ' Presence is recorded during the scan and deletion done afterwards, so the
                ' collection does not shrink while PPP walks it; deleting an index that is absent
                ' would raise an error.
                For PPP = 0 To Cat.Tables("AUTODATA").Indexes.Count - 1
                If Cat.Tables("AUTODATA").Indexes.Item(PPP).Name = "NBR" Then
                AA1 = "HAVE"
                End If
                If Cat.Tables("AUTODATA").Indexes.Item(PPP).Name = "OURNBR" Then
                BB1 = "HAVE"
                End If
                If Cat.Tables("AUTODATA").Indexes.Item(PPP).Name = "BRAND" Then
                CC1 = "HAVE"
                End If
                Next PPP
                If AA1 = "HAVE" Then
                Cat.Tables("AUTODATA").Indexes.Delete("NBR")
                End If
                If BB1 = "HAVE" Then
                Cat.Tables("AUTODATA").Indexes.Delete("OURNBR")
                End If
                If CC1 = "HAVE" Then
                Cat.Tables("AUTODATA").Indexes.Delete("BRAND")
                End If


                ' The indexes are recreated under the same names, and BRAND is a composite key in
                ' the order BRAND, MODELA, MODELB, YEA; any error while appending sends control to
                ' L0 with that error's number.
                On Error GoTo L0
                indx0 = New ADOX.Index
                indx0.Name = "NBR"
                indx0.Columns.Append("NBR")
                Cat.Tables("AUTODATA").Indexes.Append(indx0)

                indx1 = New ADOX.Index
                indx1.Name = "OURNBR"
                indx1.Columns.Append("OURNBR")
                Cat.Tables("AUTODATA").Indexes.Append(indx1)

                indx2 = New ADOX.Index
                indx2.Name = "BRAND"
                indx2.Columns.Append("BRAND")
                indx2.Columns.Append("MODELA")
                indx2.Columns.Append("MODELB")
                indx2.Columns.Append("YEA")
                Cat.Tables("AUTODATA").Indexes.Append(indx2)


                ' After a clean rebuild execution falls into L0 with Err.Number still 0.
                CatConn.Close()
                Cat = Nothing
L0:
                FF = Err.Number
                GG1 = Err.Description
                ' This error number is taken as a database that cannot be repaired: the user is
                ' told to use a backup and the method leaves through L2 without renaming or
                ' compacting.
                If Err.Number = -2147467259 Then
                    MsgBox("資料庫損毀了 !! 無法修復, 請以備分的資料庫代替 !!")
                    Me.Close()
                    EXPALL.Show()
                    GoTo L2
                End If

                ' A clean rebuild (0) and -2147217857 both go straight to compaction without
                ' touching the records.
                If Err.Number = 0 Or Err.Number = -2147217857 Then
                    ' An existing ALLGROUPOLD.MDB means an earlier run renamed the file but never
                    ' reached the Kill below, so this run stops instead of renaming over it.
                    If Trim(Dir(OperDir & "ALLGROUPOLD.MDB", FileAttribute.Normal)) <> "" Then
                        MsgBox("資料庫上次維修時發生不正常的狀況 !! 切勿再維修 !!! 請從本表...去做修復 !! ")
                        GoTo L1
                    End If

                    ' The catalog connection is closed first so the file is not held open when it
                    ' is renamed; the state check skips Close when it is already closed.
                    If CatConn IsNot Nothing AndAlso CatConn.State = ADODB.ObjectStateEnum.adStateOpen Then CatConn.Close()
                    Cat = Nothing
                    Rename(OperDir & "ALLGROUP.MDB", OperDir & "ALLGROUPOLD.MDB")
                    JRO = New JetEngine
                    OldFile = OperDir & "ALLGROUPOLD.MDB"
                    NewFile = OperDir & "ALLGROUP.MDB"
                    Me.Text = "系統正在壓縮 [總資料庫] 檔 !!!!!!  請等待 !!!! 電腦請不要做別的事情 !!111"
                    ' The renamed file is compacted into a fresh ALLGROUP.MDB, and the OLD copy is
                    ' removed only after CompactDatabase returns, so the marker stays if
                    ' compaction fails.
                    JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile & ";" & "Jet OLEDB:Compact without Replica Repair=False;" & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFile & ";Jet OLEDB:Engine=" & 5 & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
                    If Trim(Dir(OperDir & "ALLGROUPOLD.MDB", FileAttribute.Normal)) <> "" Then
                        Kill(OperDir & "ALLGROUPOLD.MDB")
                    End If
                    MsgBox("維修好了  !!!!")

L1:
                    Me.Close()
                    EXPALL.Show()
                    GoTo L2
                Else
                    ' Any other error leads to cleaning the data before a second rebuild, guarded
                    ' by the same OLD-file check.
                    If Trim(Dir(OperDir & "ALLGROUPOLD.MDB", FileAttribute.Normal)) <> "" Then
                        MsgBox("資料庫上次維修時發生不正常的狀況 !! 切勿再維修 !!! 請從本表...去做修復 !! ")
                        GoTo L1
                    End If
                    CatConn.Close()
                    Cat = Nothing
                    Cat = Nothing
                    ' The trailing semicolon in MdbAuto separates the data source from the
                    ' password clause joined on at the Open below.
                    MdbAuto = OperDir & "ALLGROUP.MDB;"
                    ConnAuto = New ADODB.Connection
                    RsAuto = New ADODB.Recordset
                    ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                    RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlAuto = "AUTODATA"
                    ' The Index property is set before opening, with the server-side cursor and
                    ' adCmdTableDirect chosen here, so records are visited in NBR order.
                    RsAuto.Index = "NBR"
                    RsAuto.Open(Source:=SqlAuto, _
                                  ActiveConnection:=ConnAuto, _
                                  CursorType:=ADODB.CursorTypeEnum.adOpenKeyset, _
                                  LockType:=ADODB.LockTypeEnum.adLockOptimistic, _
                                  Options:=ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOpAuto marks the shared recordset as open and is set back to N once it and
                    ' its connection are closed.
                    RsOpAuto = "Y"
                    ' Example: with 250 records the caption first shows 250 and 1, and BB reaches
                    ' 250 on the last record; MoveFirst raises an error on an empty table.
                    AA = RsAuto.RecordCount
                    BB = 1
                    RsAuto.MoveFirst()
                    While Not RsAuto.EOF
                        Me.Text = "索引發生問題, 整理資料中 !! 共有 " & AA & " 筆資料 !!  目前做到 " & BB & " 筆 !!"

                        ' Each Null field is filled before Update writes the row: adVarWChar
                        ' columns get an empty string and every other type gets 0.
                        For ED = 0 To RsAuto.Fields.Count - 1
                            If IsDBNull(RsAuto.Fields(ED).Value) Then
                                If CInt(RsAuto.Fields(ED).Type) = ADODB.DataTypeEnum.adVarWChar Then
                                    RsAuto.Fields(ED).Value = ""
                                Else
                                    RsAuto.Fields(ED).Value = 0
                                End If
                            End If
                        Next ED
                        RsAuto.Update()
                        RsAuto.MoveNext()
                        BB = BB + 1
                    End While
                    RsAuto.Close()
                    ConnAuto.Close()
                    ConnAuto.Cancel()
                    RsOpAuto = "N"
                    strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

                    ' The index scan, drop and recreate is repeated on the cleaned table with the
                    ' same names and column order.
                    Cat = New ADOX.Catalog
                    CatConn = New ADODB.Connection
                    CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Cat.ActiveConnection = CatConn


                    AA1 = ""
                    BB1 = ""
                    CC1 = ""
                    For PPP = 0 To Cat.Tables("AUTODATA").Indexes.Count - 1
                        If Cat.Tables("AUTODATA").Indexes.Item(PPP).Name = "NBR" Then
                            AA1 = "HAVE"
                        End If
                        If Cat.Tables("AUTODATA").Indexes.Item(PPP).Name = "OURNBR" Then
                            BB1 = "HAVE"
                        End If
                        If Cat.Tables("AUTODATA").Indexes.Item(PPP).Name = "BRAND" Then
                            CC1 = "HAVE"
                        End If
                    Next PPP
                    If AA1 = "HAVE" Then
                        Cat.Tables("AUTODATA").Indexes.Delete("NBR")
                    End If
                    If BB1 = "HAVE" Then
                        Cat.Tables("AUTODATA").Indexes.Delete("OURNBR")
                    End If
                    If CC1 = "HAVE" Then
                        Cat.Tables("AUTODATA").Indexes.Delete("BRAND")
                    End If

                    indx0 = New ADOX.Index
                    indx0.Name = "NBR"
                    indx0.Columns.Append("NBR")
                    Cat.Tables("AUTODATA").Indexes.Append(indx0)

                    indx1 = New ADOX.Index
                    indx1.Name = "OURNBR"
                    indx1.Columns.Append("OURNBR")
                    Cat.Tables("AUTODATA").Indexes.Append(indx1)

                    indx2 = New ADOX.Index
                    indx2.Name = "BRAND"
                    indx2.Columns.Append("BRAND")
                    indx2.Columns.Append("MODELA")
                    indx2.Columns.Append("MODELB")
                    indx2.Columns.Append("YEA")
                    Cat.Tables("AUTODATA").Indexes.Append(indx2)

                    CatConn.Close()
                    CatConn = Nothing
                    Cat = Nothing
                    ' Compaction then follows the same rename, compact and delete sequence as the
                    ' first path.
                    Rename(OperDir & "ALLGROUP.MDB", OperDir & "ALLGROUPOLD.MDB")
                    JRO = New JetEngine
                    OldFile = OperDir & "ALLGROUPOLD.MDB"
                    NewFile = OperDir & "ALLGROUP.MDB"
                    Me.Text = "系統正在壓縮 [總資料庫] 檔 !!!!!!  請等待 !!!! 電腦請不要做別的事情 !!111"
                    JRO.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OldFile & ";" & "Jet OLEDB:Compact without Replica Repair=False;" & "Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFile & ";Jet OLEDB:Engine=" & 5 & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER")
                    If Trim(Dir(OperDir & "ALLGROUPOLD.MDB", FileAttribute.Normal)) <> "" Then
                        Kill(OperDir & "ALLGROUPOLD.MDB")
                    End If
                    MsgBox("維修好了  !!!!")

                    Me.Close()
                    EXPALL.Show()

                End If
            Else
                ' Answering No reaches here and returns to EXPALL with the database unchanged.
                GoTo L1
            End If
        Else
            ' When ALLGROUP.MDB is missing nothing is opened; the user is told and EXPALL is
            ' shown.
            MsgBox("系統中沒有這個檔案 !!!!")
            Me.Close()
            EXPALL.Show()
        End If
L2:
    End Sub


    ''' <summary>
    ''' Runs AdoFaList, then rebuilds the CODE, SNME, NAME, ADD1 and TEL1 indexes of FCTYLIST in
    ''' FCTYLIST.MDB, with no confirmation prompt and no compaction.
    ''' </summary>
    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        AdoFaList()
        DbsName = OFctyDir & "FCTYLIST.MDB"
        strConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DbsName & ";"

        Cat = New ADOX.Catalog
        CatConn = New ADODB.Connection
        CatConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & DbsName & ";" & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Finally closes the catalog connection even if an index step throws; such an exception
        ' still leaves the method, so the success message, the MTN reset and the form switch
        ' happen only when every index was appended.
        Try
        Cat.ActiveConnection = CatConn


        AA1 = ""
        BB1 = ""
        CC1 = ""
        DD1 = ""
        EE1 = ""
        ' The scan-then-delete approach matches Cmd00, with one flag per index.
        For PPP = 0 To Cat.Tables("FCTYLIST").Indexes.Count - 1
            If Cat.Tables("FCTYLIST").Indexes.Item(PPP).Name = "CODE" Then
                AA1 = "HAVE"
            End If
            If Cat.Tables("FCTYLIST").Indexes.Item(PPP).Name = "SNME" Then
                BB1 = "HAVE"
            End If
            If Cat.Tables("FCTYLIST").Indexes.Item(PPP).Name = "NAME" Then
                CC1 = "HAVE"
            End If
            If Cat.Tables("FCTYLIST").Indexes.Item(PPP).Name = "ADD1" Then
                DD1 = "HAVE"
            End If
            If Cat.Tables("FCTYLIST").Indexes.Item(PPP).Name = "TEL1" Then
                EE1 = "HAVE"
            End If
        Next PPP
        If AA1 = "HAVE" Then
            Cat.Tables("FCTYLIST").Indexes.Delete("CODE")
        End If
        If BB1 = "HAVE" Then
            Cat.Tables("FCTYLIST").Indexes.Delete("SNME")
        End If
        If CC1 = "HAVE" Then
            Cat.Tables("FCTYLIST").Indexes.Delete("NAME")
        End If
        If DD1 = "HAVE" Then
            Cat.Tables("FCTYLIST").Indexes.Delete("ADD1")
        End If
        If EE1 = "HAVE" Then
            Cat.Tables("FCTYLIST").Indexes.Delete("TEL1")
        End If
        ' Append(name, column) creates a single-column index named after its column.
        Cat.Tables("FCTYLIST").Indexes.Append("CODE", "CODE")
        Cat.Tables("FCTYLIST").Indexes.Append("SNME", "SNME")
        Cat.Tables("FCTYLIST").Indexes.Append("NAME", "NAME")
        Cat.Tables("FCTYLIST").Indexes.Append("ADD1", "ADD1")
        Cat.Tables("FCTYLIST").Indexes.Append("TEL1", "TEL1")
        Finally
            CatConn.Close()
        End Try

        CatConn = Nothing
        Cat = Nothing
        MsgBox("維修好了  !!!!")
        ' MTN is set to N only after a successful rebuild, before returning to EXPALL.
        MTN = "N"
        Me.Close()
        EXPALL.Show()
    End Sub


End Class
