' Loads every factory row of TABLE1 from the current order's Access database into a grid, so that
' discounts, amounts and remark lines can be edited before printing. A red button strip above the
' grid acts as the prompt to start printing. Dgd3Refresh lays out the form and grid, loads the
' rows through GetData and names the columns. A click on the factory code column finds that code
' in the shared recordset Rs6 and, if found, calls PanTex3ConTrolAdd. A double click finds the row
' too, fills its null fields and toggles the CHOS1 print mark.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.IO

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Private bindingSource1 As BindingSource
    Sub Dgd3Refresh() '列印第零式,工廠式樣
        ControlHide()
        ' Rs6 is opened here only when the flag reads "N"; both grid handlers below use Rs6
        ' without opening it.
        If RsOp6 = "N" Then
            OpenRs6()
        End If

        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        DGd3.Rows.Clear()
        DGd3.Visible = True
        ' The grid starts ScrRate*400 down, the same height later given to CmdDo, so the button
        ' fills the strip above the grid.
        DGd3.Top = Me.Top + ScrRate * 400
        DGd3.Left = Me.Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = Me.Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改" '列印類別0

        OneTwo = ""

        ' Replaces the narrower width set above, so the grid spans the full form. CmdDo copies
        ' this width.
        DGd3.Width = Me.Width

        CmdDo.Visible = True
        CmdDo.Top = Me.Top
        CmdDo.ForeColor = Color.Red
        CmdDo.Left = DGd3.Left
        CmdDo.Height = ScrRate * 400
        CmdDo.Width = DGd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"
        Try
            DGd3.AutoGenerateColumns = True

            ' The order of this field list fixes the grid's column indexes: 0 is CODE, 1 is CHOS1
            ' and 5 to 34 are RMK01 to RMK30. The headers below and both click handlers depend on
            ' these positions.
            Dim strSql As String = "SELECT " & "CODE,CHOS1,ODRNBR,DSCNT,DSCNTAMT," _
& "RMK01,RMK02,RMK03,RMK04,RMK05," _
& "RMK06,RMK07,RMK08,RMK09,RMK10," _
& "RMK11,RMK12,RMK13,RMK14,RMK15," _
& "RMK16,RMK17,RMK18,RMK19,RMK20," _
& "RMK21,RMK22,RMK23,RMK24,RMK25," _
& "RMK26,RMK27,RMK28,RMK29,RMK30," _
& "NETAMT," _
& "SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT," _
& "ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE"
            bindingSource1.DataSource = GetData(strSql)
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            ' Only columns 0 to 34 get captions; NETAMT and the fields after it keep their field
            ' names.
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
            ' On any failure the message is shown and the method returns without focusing the
            ' grid.
            MsgBox("WRONG" & vbCrLf & ex.Message)
            Return

        End Try

        DGd3.Focus()

    End Sub
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable
        ' Each PINO gets its own file in OOdrAcntDir. The trailing semicolon ends the Data Source
        ' part before the password key is appended. The shared Mdb6 is also overwritten here.
        Mdb6 = OOdrAcntDir + Trim(PINO) + ".MDB;" '資料庫所在路徑與檔案
        Dim path As String = "Provider=microsoft.jet.oledb.4.0; Data Source=" _
                             + Mdb6 + " Jet OLEDB:Database Password=" + PSWD + ";"
        Dim table As DataTable
        table = New DataTable()
        ' The invariant culture keeps this table's comparisons and formatting independent of the
        ' machine's regional settings.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, path)
        Return table
    End Function


    Private Sub DGd3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGd3.CellClick
        ' Only a click on the factory code column reacts; clicks on other cells do nothing here.
        If DGd3.CurrentCell.ColumnIndex = 0 Then
            EE = DGd3(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            ' Seek uses the CODE index, and EOF afterwards means no match, so nothing happens for
            ' an unknown code.
            Rs6.Seek(EE)
            If Not Rs6.EOF Then
                PanTex3ConTrolAdd()
            End If

        End If

    End Sub

    Private Sub DGd3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DGd3.MouseDoubleClick
        EE = DGd3(0, DGd3.CurrentRow.Index).Value
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE)
        If Not Rs6.EOF Then '找到此工廠代碼後,才可開啟→雙擊
            ' Each null field is filled and saved at once: type 202 fields get an empty string,
            ' others get 0. Because of this, Trim on CHOS1 below never sees a null.
            For i As Integer = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(i).Value) Then
                    If Rs6.Fields(i).Type = 202 Then
                        Rs6.Fields(i).Value = ""
                    Else
                        Rs6.Fields(i).Value = 0
                    End If
                    Rs6.Update() '有空格填入資料
                End If
            Next
            ' The mark toggles: a blank becomes "*" and anything else becomes blank. The grid cell
            ' is set to the same value so it matches without a reload.
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then '按2
                Rs6.Fields("CHOS1").Value = "*" '按2:要列印
                DGd3(1, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs6.Fields("CHOS1").Value = ""
                DGd3(1, DGd3.CurrentRow.Index).Value = ""
            End If

            Rs6.Update() '有空格填入資料
        End If
        DGd3.Refresh()
    End Sub
End Class
