' Opens the ADO recordsets this form edits and keeps the DGd3 grid and the delivery-advice table
' Rs1 in step. CallDeliveryFile opens Rs1 on DADVISE.MDB and adds a placeholder row if the table
' is empty. It then opens PIRECORD and FCTYLIST, through their own connections or, for LOCAL and
' AZURE, through TempConn. Last it opens the work file TEMPADV.MDB. Grid edit events copy the
' current row into Rs1 by matching column names to field names, then call Rs1SaveItem, so Rs1 must
' be open before the grid is edited.
Imports System.Data.OleDb
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A new instance is made on each Dgd3Refresh before CallSqlSelect runs, and is then set as the
    ''' grid's data source.
    ''' </summary>
    Dim bindingSource1 As BindingSource
    Public Sub CallDeliveryFile()
        DeliveryAdviseFile()
        ' The path ends with a semicolon, which closes the Data Source part, so the password part
        ' can be appended straight after it.
        Mdb1 = OperDir & "DADVISE.MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.ConnectionClass
        Rs1 = New ADODB.RecordsetClass
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        ' Seek needs a named index, a server-side cursor and a table opened directly
        ' (adCmdTableDirect), which is why these settings come together on every recordset here.
        Rs1.Index = "PINUMBER"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        ' On an empty table one row is added. Fields of type 202 (adVarWChar) get an empty string
        ' and every other field gets 0, so no column is left null before the key fields are set.
        If Rs1.RecordCount = 0 Then
            Rs1.AddNew()
            For I = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
            Next
            ' These strings of Z's replace the blanks the loop just wrote into the key fields.
            Rs1.Fields("PINUMBER").Value = "ZZZZZZZZZZZZZZ"
            Rs1.Fields("ODRNBR").Value = "ZZZZZZZZZZZZZZ"
            Rs1.Fields("FCTY").Value = "ZZZZZZZZ"
            Rs1.Fields("FCTYSNME").Value = "ZZZZZZZZ"
            Rs1.Update()
        End If

        ' Modes other than LOCAL and AZURE open their own Conn2 and Conn8. Those two modes open
        ' Rs2 and Rs8 on TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.ConnectionClass
            Rs2 = New ADODB.RecordsetClass

            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            AdoFaList()
            Mdb8 = OFctyDir & "FCTYLIST.MDB;"
            SqlString8 = "FCTYLIST"
            Conn8 = New ADODB.ConnectionClass
            Rs8 = New ADODB.RecordsetClass

            Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer

            Rs8.Index = "CODE"
            Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"

        Else
            TempMdb = OperDir & "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            ' TempMdb and TempsqlStr are set just before this call, and Rs2 opens on TempConn
            ' right after it, so the call must leave TempConn ready for that file.
            Call CheckDbConnecting()
            Rs2 = New ADODB.RecordsetClass
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"
            Call CheckDbConnecting()
            Rs8 = New ADODB.RecordsetClass
            Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer

            Rs8.Index = "CODE"
            Rs8.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp8 = "Y"
        End If

        DeliveryTempWorkFile()
        ' The work database sits at a fixed path on drive C, not under OperDir like the other
        ' files.
        Mdb6 = "C:\ADVFILE\" & "TEMPADV.MDB;"

        SqlString6 = "TABLE1"
        Conn6 = New ADODB.ConnectionClass
        Rs6 = New ADODB.RecordsetClass

        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs6.Index = "PINUMBER"
        Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub
    ''' <summary>
    ''' Opens the account database named after the trimmed PINO. For example, a PINO of " A123 "
    ''' gives OOdrAcntDir &amp; "A123.MDB;". TODES is set to "ODR" before AdoOdrAcnt runs.
    ''' </summary>
    Sub OpenRs16()
        TODES = "ODR"
        AdoOdrAcnt()
        Conn16 = New ADODB.ConnectionClass
        Rs16 = New ADODB.RecordsetClass

        Mdb16 = OOdrAcntDir & Trim(PINO) & ".MDB;"
        Conn16.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb16 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs16.Index = "CODE"
        SqlString16 = "TABLE1"
        Rs16.Open(SqlString16, Conn16, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

        RsOp16 = "Y"

    End Sub

    Private Sub DGd3_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles DGd3.Enter
        ' Shows the editing hint (F2 to edit, Enter or double-click to save) on the first entry
        ' only. The flag is set right away, so later entries skip it unless other code clears it.
        If DGD3SQL2 <> "Y" Then
            MsgBox("請將游標移到你要修改的格子, 按 F2 鍵就可修改 ! 修改好後用滑鼠點兩下或按 ENTER 鍵存檔 !")
            DGD3SQL2 = "Y"
        End If
    End Sub
    Private Sub DGd3_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd3.CellEndEdit

        ' Column 0 of the current row holds the key looked up in the ITMREC index.
        EE = DGd3(0, DGd3.CurrentRow.Index).Value
        ' Requery reloads Rs1 so the Seek sees rows changed since it was opened.
        Rs1.Requery()
        ' This switches Rs1 from its PINUMBER index to ITMREC, and it stays on ITMREC for any
        ' later Seek.
        Rs1.Index = "ITMREC"
        Rs1.Seek(EE, ADODB.SeekEnum.adSeekFirstEQ)
        ' If the key is not found, no field is written, but Rs1SaveItem still runs below.
        If Rs1.EOF = False Then
            For K = 0 To Rs1.Fields.Count - 1
                ' Null fields are filled with "" or 0, using the same type 202 test as
                ' CallDeliveryFile, and each one is saved at once.
                If IsDBNull(Rs1.Fields(K).Value) Then
                    If Rs1.Fields(K).Type = 202 Then
                        Rs1.Fields(K).Value = ""
                    Else
                        Rs1.Fields(K).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            ' Each grid column is matched to the field with exactly the same name. For example,
            ' column QTY holding 5 sets field QTY to 5. Columns with no matching field are
            ' ignored.
            For I = 0 To DGd3.Columns.Count - 1
                GG = DGd3.Columns(I).Name
                HH = DGd3(I, DGd3.CurrentRow.Index).Value
                For J = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(J).Name = GG Then
                        Rs1.Fields(J).Value = HH
                    End If
                Next
            Next
            Rs1.Update()
        End If
        Call Rs1SaveItem()
    End Sub
    ''' <summary>
    ''' Runs the same steps as CellEndEdit, so a double-click saves the current row even when no
    ''' cell edit has ended.
    ''' </summary>
    Private Sub DGd3_MouseDoubleClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd3.MouseDoubleClick

        EE = DGd3(0, DGd3.CurrentRow.Index).Value
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(EE, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            For K = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(K).Value) Then
                    If Rs1.Fields(K).Type = 202 Then
                        Rs1.Fields(K).Value = ""
                    Else
                        Rs1.Fields(K).Value = 0
                    End If
                    Rs1.Update()
                End If
            Next
            For I = 0 To DGd3.Columns.Count - 1
                GG = DGd3.Columns(I).Name
                HH = DGd3(I, DGd3.CurrentRow.Index).Value
                For J = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(J).Name = GG Then
                        Rs1.Fields(J).Value = HH
                    End If
                Next
            Next
            Rs1.Update()
        End If
        Call Rs1SaveItem()

    End Sub

    Sub Dgd3Refresh()

        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000

        DGd3.Visible = True
        ' Hides the six buttons Cmd20 to Cmd25 so the grid can take over the form area.
        For I = 0 To 5
            Me.Controls("Cmd2" & I).Visible = False
        Next
        DGd3.Top = ScrRate * 400 + ScrRate * 275
        DGd3.Left = ScrRate2 * 0

        DGd3.Height = ScrRate * 6000
        DGd3.Width = ScrRate2 * 9400

        Me.Text = ""
        ' The old columns are cleared so AutoGenerateColumns builds them again from the new data
        ' source.
        DGd3.Columns.Clear()

        bindingSource1 = New BindingSource()
        Try
            DGd3.AutoGenerateColumns = True
            Call CallSqlSelect()
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As Exception
            MsgBox("WRONG")
        End Try
        HeaderTitle()

        DGd3.Focus()
    End Sub
    ''' <summary>
    ''' A Shared function can use only shared state, so the database path comes from the shared
    ''' DGd3dbsName rather than from the form.
    ''' </summary>
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable
        Dim connectionString As String = "Provider=microsoft.jet.oledb.4.0; Data Source=" & DGd3dbsName & " Jet OLEDB:Database Password=" & PSWD & ";"

        Dim table As New DataTable()
        ' The invariant culture keeps the table's comparisons and formatting the same on every
        ' machine locale.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, connectionString)
        Return table
    End Function


End Class
