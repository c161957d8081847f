' Shows the order's per-factory rows in a grid so the user can mark rows for printing and open an
' editor for one factory's discount, fee and remarks. Dgd3Refresh lays out the form, opens Rs6 if
' needed, fills the grid through GetData and labels the columns. Both click handlers read the
' row's CODE and find the matching Rs6 record with Seek on the CODE index. The grid is bound to a
' DataTable filled once, not to Rs6, so the double-click handler writes each change to both.
Option Strict Off
Option Explicit On
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the DataTable from GetData between the grid and its data.
    ''' </summary>
    Dim bindingSource1 As BindingSource
    Sub Dgd3Refresh()
        ControlHide()
        ' Rs6 is opened only while RsOp6 is "N", so later refreshes reuse the recordset that both
        ' click handlers depend on.
        If RsOp6 = "N" Then
            OpenRs6()
        End If
        Me.Top = 0
        Me.Left = 0
        ' Sizes scale by ScrRate for height and ScrRate2 for width; with ScrRate 0.1 the form is
        ' 720 high and the button strip 40.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        DGd3.Rows.Clear()
        DGd3.Visible = True
        ' Puts the grid under the button strip, which takes the top ScrRate*400 of the form.
        DGd3.Top = Me.Top + ScrRate * 400
        DGd3.Left = Me.Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = Me.Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"
        OneTwo = ""
        DGd3.Width = Me.Width
        CmdDo.Visible = True
        CmdDo.Top = Me.Top
        CmdDo.ForeColor = Drawing.Color.Red
        CmdDo.Left = DGd3.Left
        CmdDo.Height = ScrRate * 400
        CmdDo.Width = DGd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"
        Try
            DGd3.AutoGenerateColumns = True

            ' Bind DataGridView to BindingSource
            bindingSource1.DataSource = GetData("SELECT CODE,CHOS1,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE")

            DGd3.DataSource = bindingSource1

            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            ' Headers are set by position, so they follow the SELECT's column order: 0 CODE, 1
            ' CHOS1, 2 ODRNBR, 3 DSCNT, 4 DSCNTAMT, 5–34 RMK01–RMK30. NETAMT and the later columns
            ' keep their field names as headers.
            DGd3.Columns(0).HeaderText = "工廠代碼"
            DGd3.Columns(1).HeaderText = "點兩下選印"
            DGd3.Columns(2).HeaderText = "訂單別號"
            DGd3.Columns(3).HeaderText = "折扣%"
            DGd3.Columns(4).HeaderText = "金額折扣"
            DGd3.Columns(5).HeaderText = "附註每行75碼,中文"
            DGd3.Columns(6).HeaderText = "只能輸37個字"
            DGd3.Columns(7).HeaderText = "附註第 3 行 "
            DGd3.Columns(8).HeaderText = "附註第 4 行 "
            DGd3.Columns(9).HeaderText = "附註第 5 行 "
            DGd3.Columns(10).HeaderText = "附註第 6 行 "
            DGd3.Columns(11).HeaderText = "附註第 7 行 "
            DGd3.Columns(12).HeaderText = "附註第 8 行 "
            DGd3.Columns(13).HeaderText = "附註第 9 行 "
            DGd3.Columns(14).HeaderText = "附註第 10 行 "
            DGd3.Columns(15).HeaderText = "附註第 11 行 "
            DGd3.Columns(16).HeaderText = "附註第 12 行 "
            DGd3.Columns(17).HeaderText = "附註第 13 行 "
            DGd3.Columns(18).HeaderText = "附註第 14 行 "
            DGd3.Columns(19).HeaderText = "附註第 15 行 "
            DGd3.Columns(20).HeaderText = "附註第 16 行 "
            DGd3.Columns(21).HeaderText = "附註第 17 行 "
            DGd3.Columns(22).HeaderText = "附註第 18 行 "
            DGd3.Columns(23).HeaderText = "附註第 19 行 "
            DGd3.Columns(24).HeaderText = "附註第 20 行 "
            DGd3.Columns(25).HeaderText = "附註第 21 行 "
            DGd3.Columns(26).HeaderText = "附註第 22 行 "
            DGd3.Columns(27).HeaderText = "附註第 23 行 "
            DGd3.Columns(28).HeaderText = "附註第 24 行 "
            DGd3.Columns(29).HeaderText = "附註第 25 行 "
            DGd3.Columns(30).HeaderText = "附註第 26 行 "
            DGd3.Columns(31).HeaderText = "附註第 27 行 "
            DGd3.Columns(32).HeaderText = "附註第 28 行 "
            DGd3.Columns(33).HeaderText = "附註第 29 行 "
            DGd3.Columns(34).HeaderText = "附註第 30 行 "

        Catch ex As Exception
            ' Any error while loading or labelling is shown here and the rest of the refresh goes
            ' on.
            MsgBox("WRONG" & vbCrLf & ex.Message)
        End Try
        DGd3.Focus()
    End Sub
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable
        ' Picks one database per order: OOdrAcntDir plus the trimmed PINO plus ".MDB;". For
        ' example, PINO " A12 " gives a name ending in A12.MDB. The semicolon ends the Data Source
        ' part of the connection string. The shared Mdb6 is set as a side effect.
        Mdb6 = OOdrAcntDir + Trim(PINO) + ".MDB;"
        Dim connectionString As String = _
        "Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb6 + " Jet OLEDB:Database Password=" + PSWD + ";"

        Dim table As New DataTable()
        ' Invariant culture keeps the table's formatting and comparisons independent of the
        ' machine's regional settings.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, connectionString)

        Return table
    End Function

    Private Sub DGd3_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd3.CellClick
        ' Only the factory-code column opens the editor; clicks on other cells do nothing.
        If DGd3.CurrentCell.ColumnIndex = 0 Then
            EE = DGd3(0, DGd3.CurrentRow.Index).Value
            ' Requery pulls in current data before Seek; when no record has the code, Seek leaves
            ' Rs6 at EOF and nothing opens.
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Rs6.EOF = False Then
                PanTex3ConTrolAdd()
            End If
        End If
    End Sub
    Private Sub DGd3_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd3.MouseDoubleClick
        EE = DGd3(0, DGd3.CurrentRow.Index).Value
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE)
        If Rs6.EOF = False Then
            Dim FCtrl As Integer
            ' Null fields are replaced before the toggle. Type 202 is ADO's variable-length
            ' Unicode text, which gets "", and other types get 0. This lets Trim on CHOS1 below
            ' work on a value that is never Null.
            For FCtrl = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(FCtrl).Value) = True Then
                    If Rs6.Fields(FCtrl).Type = 202 Then
                        Rs6.Fields(FCtrl).Value = ""
                    Else
                        Rs6.Fields(FCtrl).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            ' Toggles the print mark: blank becomes "*" and "*" becomes blank. The grid cell is
            ' set to match because the bound DataTable does not follow Rs6.
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                Rs6.Fields("CHOS1").Value = "*"
                DGd3(1, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs6.Fields("CHOS1").Value = ""
                DGd3(1, DGd3.CurrentRow.Index).Value = ""
            End If
            Rs6.Update()
        End If
        DGd3.Refresh()
    End Sub

End Class
