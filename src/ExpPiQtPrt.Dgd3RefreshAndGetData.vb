' Lists the rows of TABLE1 from a password-protected Jet database in grid DGd3 and lets the user
' mark rows for printing. Dgd3Refresh must run first: it lays out the screen and binds the grid
' through GetData. A double-click then flips the PRTMK mark in both the grid cell and recordset
' Rs19. The CmdDo click then calls the print routine picked by PRTFORM.
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports JRO

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stands between DGd3 and the DataTable from GetData, and each refresh replaces its DataSource
    ''' with a fresh table.
    ''' </summary>
    Private bindingSource1 As New System.Windows.Forms.BindingSource

    Private Sub DGd3_MouseDoubleClick1(sender As Object, e As MouseEventArgs) Handles DGd3.MouseDoubleClick

        ' Column 1 holds the CODE key, which is why Rs19 is sought on the CODE index.
        EE = DGd3(1, DGd3.CurrentRow.Index).Value
        ' Requery picks up the latest rows, and the index must be set before Seek can use it.
        Rs19.Requery()
        Rs19.Index = "CODE"
        Rs19.Seek(EE)
        If Rs19.EOF <> True Then
            Dim I As Int32
            ' Null fields get filled first, with "" for text (ADO type 202) and 0 for anything
            ' else, so the Trim on PRTMK below never sees DBNull.
            For I = 0 To Rs19.Fields.Count - 1
                If IsDBNull(Rs19.Fields(I).Value) Then
                    If Rs19.Fields(I).Type = 202 Then
                        Rs19.Fields(I).Value = ""
                    Else
                        Rs19.Fields(I).Value = 0
                    End If
                    Rs19.Update()
                End If
            Next
            ' This toggles the mark, so a null PRTMK becomes "" above and then "*" here, and the
            ' grid cell is set to match without a reload.
            If Trim(Rs19.Fields("PRTMK").Value) = "" Then
                Rs19.Fields("PRTMK").Value = "*"
                DGd3(0, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs19.Fields("PRTMK").Value = ""
                DGd3(0, DGd3.CurrentRow.Index).Value = ""
            End If
            Rs19.Update()
        End If

        DGd3.Refresh()

    End Sub
    Sub Dgd3Refresh()
        ControlHide()
        DGd3.Visible = True
        ' Sizes are scaled by ScrRate and ScrRate2, so with ScrRate 1 the buttons sit at 6400 +
        ' 100 = 6500.
        DGd3.Top = ScrRate * 0
        DGd3.Left = ScrRate2 * 0
        DGd3.Height = ScrRate * 6400
        DGd3.Width = ScrRate2 * 9600

        CmdDo.Visible = True
        CmdDo.Top = DGd3.Top + DGd3.Height + 100 * ScrRate
        CmdDo.Left = DGd3.Left
        CmdDo.Width = ScrRate2 * 8600
        CmdDo.Height = ScrRate * 400
        CmdDo.Text = "請直接雙擊點選要印的工廠, 全部選好後請點此一下開始列印 !"

        CmdEnd.Visible = True
        CmdEnd.Top = DGd3.Top + DGd3.Height + 100 * ScrRate
        CmdEnd.Left = CmdDo.Left + CmdDo.Width
        CmdEnd.Width = ScrRate2 * 1000
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "點此結束"

        Try
            DGd3.AutoGenerateColumns = True
            ' Headers are set by position, so the query's column order matters: column 0 is the
            ' mark and column 1 is the code.
            bindingSource1.DataSource = GetData("SELECT * FROM TABLE1 ORDER BY CODE")
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnEnter
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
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
        Catch e As Exception
            MsgBox("WRONG")
        End Try

    End Sub
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable
        ' The path is rebuilt from PINO on every call, and the shared Mdb19 is overwritten.
        Mdb19 = "C:\TOPEXP\ENQFILE\" & PINO & ".MDB;"
        Dim con19 As String
        con19 = "Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb19 & " Jet OLEDB:Database Password=" & PSWD & ";"
        Dim table As New DataTable
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, con19)

        Return table
    End Function

    Private Sub CmdDo_Click1(sender As Object, e As EventArgs) Handles CmdDo.Click

        ' Each pair of PRTFORM values shares one routine, and a value that matches none of them
        ' does nothing.
        If PRTFORM = "QTPRNT" Or PRTFORM = "QTMAIL" Then Call PircdChg()
        If PRTFORM = "PIPFT" Or PRTFORM = "QTPFT" Then Call PiQtPftPrt()
        If PRTFORM = "PIENQ" Or PRTFORM = "QTENQ" Then Call PiQtEnqPrt()
        If PRTFORM = "PIENQMAIL" Or PRTFORM = "QTENQMAIL" Then

        End If
        If PRTFORM = "PIMEAGW" Then Call OurNameChk()

    End Sub

End Class
