Imports ADODB

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Dim bindingSource1 As New BindingSource

    ''' <summary>
    ''' Toggles the print mark for the double-clicked row. The code in grid column 1 is looked up in
    ''' Rs19 through its CODE index, and PRTMK flips between "*" and empty in both the recordset and
    ''' grid column 0.
    ''' </summary>
    Private Sub DGd3_MouseDoubleClick1(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGd3.MouseDoubleClick
        EE = DGd3.Item(1, DGd3.CurrentRow.Index).Value
        ' Requery runs first so that Seek sees current table contents. Seek also needs Index set
        ' before it runs, which is why the assignment comes next.
        Rs19.Requery()
        Rs19.Index = "CODE"
        Rs19.Seek(EE, SeekEnum.adSeekFirstEQ)
        Dim i As Integer
        If Not Rs19.EOF Then
            ' Null fields are filled first so that Trim on PRTMK never receives DBNull. Type 202
            ' is ADO's variable-length Unicode string and gets "", while any other type gets 0.
            For i = 0 To Rs19.Fields.Count - 1
                If IsDBNull(Rs19.Fields(i).Value) Then
                    If Rs19.Fields(i).Type = 202 Then
                        Rs19.Fields(i).Value = ""
                    Else
                        Rs19.Fields(i).Value = 0
                    End If
                    Rs19.Update()
                End If
            Next
            ' Example: a PRTMK of "  " trims to "" and becomes "*", while "*" becomes "".
            If Trim(Rs19.Fields("PRTMK").Value) = "" Then
                Rs19.Fields("PRTMK").Value = "*"
                DGd3.Item(0, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs19.Fields("PRTMK").Value = ""
                DGd3.Item(0, DGd3.CurrentRow.Index).Value = ""
            End If
            Rs19.Update()
        End If
        DGd3.Refresh()
    End Sub

    ''' <summary>
    ''' Lays out the grid and two buttons using ScrRate for vertical and ScrRate2 for horizontal
    ''' scaling, then binds TABLE1, sorted by CODE, into DGd3.
    ''' </summary>
    Sub Dgd3Refresh()
        ControlHide()
        DGd3.Visible = True
        DGd3.Top = ScrRate * 0
        DGd3.Left = ScrRate2 * 0
        DGd3.Height = ScrRate * 6400
        DGd3.Width = ScrRate2 * 9600

        CmdDo.Visible = True
        ' Both buttons sit 100 scaled units below the grid. CmdEnd starts where CmdDo ends, so
        ' 8600 plus 1000 spans the grid's 9600 width.
        CmdDo.Top = DGd3.Top + DGd3.Height + (100 * ScrRate)
        CmdDo.Left = DGd3.Left
        CmdDo.Width = ScrRate2 * 8600
        CmdDo.Height = ScrRate * 400
        CmdDo.Text = "請直接雙擊點選要印的工廠, 全部選好後請點此一下開始轉檔 !"

        CmdEnd.Visible = True
        CmdEnd.Top = DGd3.Top + DGd3.Height + (100 * ScrRate)
        CmdEnd.Left = CmdDo.Left + CmdDo.Width
        CmdEnd.Width = ScrRate2 * 1000
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "點此結束"

        Try
            DGd3.AutoGenerateColumns = True
            bindingSource1.DataSource = GetData("SELECT * FROM TABLE1 ORDER BY CODE")
            DGd3.DataSource = bindingSource1

            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnEnter
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

            ' These assignments assume the query returns at least twelve columns in this order,
            ' with column 1 holding the code read by the double-click handler. Fewer columns throw
            ' and land in the Catch.
            DGd3.Columns(0).HeaderText = "印"
            DGd3.Columns(1).HeaderText = "工廠代碼"
            DGd3.Columns(2).HeaderText = "工廠名稱"
            DGd3.Columns(3).HeaderText = "地址1行"
            DGd3.Columns(4).HeaderText = "地址2行"
            DGd3.Columns(5).HeaderText = "郵區"
            DGd3.Columns(6).HeaderText = "電 話 1"
            DGd3.Columns(7).HeaderText = "電 話 2"
            DGd3.Columns(8).HeaderText = "傳 真 1"
            DGd3.Columns(9).HeaderText = "傳 真 2"
            DGd3.Columns(10).HeaderText = "電子信箱1[ 30 碼]"
            DGd3.Columns(11).HeaderText = "電子信箱2 [ 30 碼]"

            DGd3.AutoResizeColumns()
        Catch ex As Exception
            MsgBox("WRONG")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a Jet connection string from the shared PINO and PSWD values, stores the file path in
    ''' Mdb19 as a side effect, and fills a new table through JetFill.
    ''' </summary>
    Private Shared Function GetData(sqlCommand As String) As DataTable
        Mdb19 = "C:\TOPEXP\ENQFILE\" & PINO & ".MDB;"
        Dim connection_String As String = "Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb19 & " Jet OLEDB:Database Password=" & PSWD & ";"
        Dim table As New DataTable
        ' InvariantCulture keeps the table's comparisons and formatting independent of the
        ' machine's regional settings.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, connection_String)

        Return table
    End Function

    ''' <summary>
    ''' Dispatches on PRTFORM to the matching export routine. A value that matches no branch does
    ''' nothing.
    ''' </summary>
    Private Sub CmdDo_Click1(sender As System.Object, e As System.EventArgs) Handles CmdDo.Click
        If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PICPIEXCEL" Or PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIMAIL" Or PRTFORM = "QTEXCEL" Or
            PRTFORM = "PIPICTURE" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTMAIL" Or PRTFORM = "PIBIG" Or PRTFORM = "QTBIG" Then PircdChg()
        If PRTFORM = "PIPFTEXCEL" Or PRTFORM = "QTPFTEXCEL" Then PiQtPftToExcel()
        If PRTFORM = "PIENQEXCEL" Or PRTFORM = "QTENQEXCEL" Then PiQtEnqToExcel()
        If PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then
        End If
        If PRTFORM = "PIMEAGW" Then OurNameChk()
        If PRTFORM = "QTCATALOG" Then OurNameChk()
    End Sub
End Class
