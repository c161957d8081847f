' Keeps one order's header record and its per-factory discount and remark rows in ADO recordsets,
' and shows the per-factory rows in the DGd3 grid. OdRcdChgA writes the form's date and marking
' text boxes into the Rs2 record keyed by PINO, creating that record when it is absent, then
' passes control to Dgd3Refresh. Dgd3Refresh opens Rs6 when the RsOp6 flag is "N", lays out the
' form, and binds TABLE1 from the order's own password-protected Jet database, which GetData
' locates through PINO. Clicks in the grid seek the matching Rs6 row by CODE and either open the
' editing panel or toggle the order language. RsOp6 records whether Rs6 and Conn6 are open, so it
' must be set to "N" whenever they are closed.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One binding source serves the form for its whole lifetime; each Dgd3Refresh gives it a new
    ''' DataTable as its DataSource.
    ''' </summary>
    Private bindingSource1 As New BindingSource

    Public Sub OdRcdChgA()
        ControlHide()
        ' Requery comes before Seek so the lookup sees records written since Rs2 was last read.
        ' Seek on the PINUMBER index either lands on this order's header or leaves EOF true, and
        ' that choice picks update or insert below.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PINO)

        If Not Rs2.EOF Then
            ' Each DBNull field is blanked before editing. Type 202 is ADO's adVarWChar string
            ' type and gets an empty string, and every other type gets 0. The first Update saves
            ' these fills apart from the form values.
            For I As Integer = 0 To Rs2.Fields.Count - 1 Step 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next

            Rs2.Update()

            ' A date is written only when IsDate accepts the text. An empty or malformed box
            ' leaves ODRDTE unchanged and also leaves MODDT at its earlier value; MDLDT and DELDTE
            ' follow the same rule.
            If IsDate(Text80.Text) Then
                Rs2.Fields("ODRDTE").Value = Text80.Text
                MODDT = Text80.Text
            End If
            If IsDate(Text81.Text) Then
                Rs2.Fields("DELDTE").Value = Text81.Text
                MDLDT = Text81.Text
            End If

            ' Text82 to Text811 map in order onto SHMK1 to SHMK10, and Text812 to Text821 map onto
            ' SDMK1 to SDMK10. The insert branch repeats the same mapping, so a change to one
            ' branch must be copied into the other.
            Rs2.Fields("SHMK1").Value = Text82.Text
            Rs2.Fields("SHMK2").Value = Text83.Text
            Rs2.Fields("SHMK3").Value = Text84.Text
            Rs2.Fields("SHMK4").Value = Text85.Text
            Rs2.Fields("SHMK5").Value = Text86.Text
            Rs2.Fields("SHMK6").Value = Text87.Text
            Rs2.Fields("SHMK7").Value = Text88.Text
            Rs2.Fields("SHMK8").Value = Text89.Text
            Rs2.Fields("SHMK9").Value = Text810.Text
            Rs2.Fields("SHMK10").Value = Text811.Text
            Rs2.Fields("SDMK1").Value = Text812.Text
            Rs2.Fields("SDMK2").Value = Text813.Text
            Rs2.Fields("SDMK3").Value = Text814.Text
            Rs2.Fields("SDMK4").Value = Text815.Text
            Rs2.Fields("SDMK5").Value = Text816.Text
            Rs2.Fields("SDMK6").Value = Text817.Text
            Rs2.Fields("SDMK7").Value = Text818.Text
            Rs2.Fields("SDMK8").Value = Text819.Text
            Rs2.Fields("SDMK9").Value = Text820.Text
            Rs2.Fields("SDMK10").Value = Text821.Text
            Rs2.Update()
        Else
            ' No header exists for PINO, so a new row is added and every field is preset to an
            ' empty string or 0; none of its fields stays DBNull.
            Rs2.AddNew()
            For I As Integer = 0 To Rs2.Fields.Count - 1 Step 1
                If Rs2.Fields(I).Type = 202 Then
                    Rs2.Fields(I).Value = ""
                Else
                    Rs2.Fields(I).Value = 0
                End If
            Next

            Rs2.Update()

            ' ITMREC takes RecordCount after the new row is saved, so with 4 earlier rows the new
            ' one is numbered 5.
            Rs2.Fields("ITMREC").Value = Rs2.RecordCount

            ' MAODNBR stores PINO trimmed, while the Seek above used PINO as it stands.
            Rs2.Fields("MAODNBR").Value = Trim(PINO)

            If IsDate(Text80.Text) Then
                Rs2.Fields("ODRDTE").Value = Text80.Text
                MODDT = Text80.Text
            End If
            If IsDate(Text81.Text) Then
                Rs2.Fields("DELDTE").Value = Text81.Text
                MDLDT = Text81.Text
            End If

            Rs2.Fields("SHMK1").Value = Text82.Text
            Rs2.Fields("SHMK2").Value = Text83.Text
            Rs2.Fields("SHMK3").Value = Text84.Text
            Rs2.Fields("SHMK4").Value = Text85.Text
            Rs2.Fields("SHMK5").Value = Text86.Text
            Rs2.Fields("SHMK6").Value = Text87.Text
            Rs2.Fields("SHMK7").Value = Text88.Text
            Rs2.Fields("SHMK8").Value = Text89.Text
            Rs2.Fields("SHMK9").Value = Text810.Text
            Rs2.Fields("SHMK10").Value = Text811.Text
            Rs2.Fields("SDMK1").Value = Text812.Text
            Rs2.Fields("SDMK2").Value = Text813.Text
            Rs2.Fields("SDMK3").Value = Text814.Text
            Rs2.Fields("SDMK4").Value = Text815.Text
            Rs2.Fields("SDMK5").Value = Text816.Text
            Rs2.Fields("SDMK6").Value = Text817.Text
            Rs2.Fields("SDMK7").Value = Text818.Text
            Rs2.Fields("SDMK8").Value = Text819.Text
            Rs2.Fields("SDMK9").Value = Text820.Text
            Rs2.Fields("SDMK10").Value = Text821.Text
            Rs2.Update()
        End If

        Dgd3Refresh()
    End Sub

    ''' <summary>
    ''' When Rs6 is open, it is closed and reopened through ReOpenRs6, and II is checked after that.
    ''' When II is 0, the user is told the printed order has no accounting file yet and should
    ''' choose to recalculate the discount; control then goes to PrtKind with Rs6 closed. Otherwise
    ''' the grid is rebuilt.
    ''' </summary>
    Public Sub DGd3ReOPenRs6old()
        If RsOp6 = "Y" Then
            Rs6.Close()

            Conn6.Close()
            RsOp6 = "N"

            ReOpenRs6()
        End If

        If II = 0 Then
            MsgBox("你選的這張訂單記錄上是印過, 不過這張訂單未建會計檔 !! 等下請選 [要重算折扣] ! 以便建會計檔 !!")

            Rs6.Close()

            Conn6.Close()
            RsOp6 = "N"
            PrtKind()
            Return
        End If

        ' Rs6 is closed and RsOp6 is set to "N" so that Dgd3Refresh reopens it through OpenRs6.
        ' Closing without resetting the flag would make that refresh skip the open.
        Rs6.Close()

        Conn6.Close()
        RsOp6 = "N"
        ' These values are set before the refresh, and Dgd3Refresh itself then sets OneTwo to an
        ' empty string.
        OneTwo = "TWO"
        NowScr = 1

        Dgd3Refresh()

    End Sub


    ''' <summary>
    ''' Rebuilds the grid screen from scratch. Heights scale by ScrRate and widths by ScrRate2, so
    ''' at rates of 1 the form is 7200 by 9600 units, the button strip takes the top 400 and the
    ''' grid takes 6000 below it.
    ''' </summary>
    Public Sub Dgd3Refresh()

        ControlHide()
        ' RsOp6 "N" means Rs6 is closed. Opening it here lets the cell-click handlers Requery and
        ' Seek on it.
        If RsOp6 = "N" Then
            OpenRs6()
        End If

        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        DGd3.Rows.Clear()
        DGd3.Visible = True
        DGd3.Top = Me.Top + (ScrRate * 400)
        DGd3.Left = Me.Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = Me.Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"

        OneTwo = ""
        DGd3.Width = Me.Width

        CmdDo.Visible = True
        CmdDo.Top = Me.Top
        CmdDo.ForeColor = Color.Red
        CmdDo.Left = DGd3.Left
        CmdDo.Height = ScrRate * 400
        CmdDo.Width = DGd3.Width
        ' The button spans the grid's width. Its text tells the user to click a factory code to
        ' edit discount, charges and remarks, and then to click the button to print.
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"

        Try

            DGd3.AutoGenerateColumns = True

            ' The grid holds a detached DataTable rather than Rs6. Changes written through Rs6
            ' reach it only by copying cells, as the column 2 handler does, or by another refresh.
            bindingSource1.DataSource =
                GetData("SELECT CODE,CHOS1,ODRLANG,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE")

            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders

            DGd3.BorderStyle = BorderStyle.Fixed3D

            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize

            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


            ' Headers are set by position, so they depend on the SELECT order: CODE, CHOS1,
            ' ODRLANG, ODRNBR, DSCNT and DSCNTAMT sit at 0 to 5, and RMK01 to RMK30 sit at 6 to
            ' 35. Later columns keep their field names as headers.
            DGd3.Columns(0).HeaderText = "工廠代碼"
            DGd3.Columns(1).HeaderText = "點兩下選印"
            DGd3.Columns(2).HeaderText = "點此格印英文訂單"
            ' Column 3 (ODRNBR) is labeled as an order alias only for CaseType ST or RT, and as
            ' unused otherwise.
            If CaseType = "ST" Or CaseType = "RT" Then
                DGd3.Columns(3).HeaderText = "訂單別號"
            Else
                DGd3.Columns(3).HeaderText = "無用途"
            End If
            DGd3.Columns(4).HeaderText = "折扣%"
            DGd3.Columns(5).HeaderText = "金額折扣"
            DGd3.Columns(6).HeaderText = "附註每行75碼,中文"
            DGd3.Columns(7).HeaderText = "只能輸37個字"
            DGd3.Columns(8).HeaderText = "附註第 3 行 "
            DGd3.Columns(9).HeaderText = "附註第 4 行 "
            DGd3.Columns(10).HeaderText = "附註第 5 行 "
            DGd3.Columns(11).HeaderText = "附註第 6 行 "
            DGd3.Columns(12).HeaderText = "附註第 7 行 "
            DGd3.Columns(13).HeaderText = "附註第 8 行 "
            DGd3.Columns(14).HeaderText = "附註第 9 行 "
            DGd3.Columns(15).HeaderText = "附註第 10 行 "
            DGd3.Columns(16).HeaderText = "附註第 11 行 "
            DGd3.Columns(17).HeaderText = "附註第 12 行 "
            DGd3.Columns(18).HeaderText = "附註第 13 行 "
            DGd3.Columns(19).HeaderText = "附註第 14 行 "
            DGd3.Columns(20).HeaderText = "附註第 15 行 "
            DGd3.Columns(21).HeaderText = "附註第 16 行 "
            DGd3.Columns(22).HeaderText = "附註第 17 行 "
            DGd3.Columns(23).HeaderText = "附註第 18 行 "
            DGd3.Columns(24).HeaderText = "附註第 19 行 "
            DGd3.Columns(25).HeaderText = "附註第 20 行 "
            DGd3.Columns(26).HeaderText = "附註第 21 行 "
            DGd3.Columns(27).HeaderText = "附註第 22 行 "
            DGd3.Columns(28).HeaderText = "附註第 23 行 "
            DGd3.Columns(29).HeaderText = "附註第 24 行 "
            DGd3.Columns(30).HeaderText = "附註第 25 行 "
            DGd3.Columns(31).HeaderText = "附註第 26 行 "
            DGd3.Columns(32).HeaderText = "附註第 27 行 "
            DGd3.Columns(33).HeaderText = "附註第 28 行 "
            DGd3.Columns(34).HeaderText = "附註第 29 行 "
            DGd3.Columns(35).HeaderText = "附註第 30 行 "
        Catch ex As Exception

            ' Any failure while querying or labeling is shown in a message box. Execution still
            ' goes on to focus the grid, which may then have fewer columns labeled.
            MsgBox("WRONG" & vbCrLf & ex.Message)
        End Try

        DGd3.Focus()

    End Sub
    ''' <summary>
    ''' Builds the per-order database path from OOdrAcntDir and the trimmed PINO. For example, PINO
    ''' " A12 " gives OOdrAcntDir followed by "A12.MDB;". The semicolon stays inside Mdb6 and closes
    ''' the Data Source part of the connection string. Mdb6 is shared state, so every call also
    ''' repoints it for any later use.
    ''' </summary>
    Private Shared Function GetData(sqlCommand As String) As DataTable

        Mdb6 = (OOdrAcntDir) & Trim(PINO) & ".MDB;"   ''Rs6 in mdb6.mdb

        Dim connectionString As String = "Provider=microsoft.jet.oledb.4.0; " _
+ "Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";"


        Dim tabl As DataTable = New DataTable()
        ' Invariant culture keeps the table's string comparisons and sorting the same whatever the
        ' user's regional settings are.
        tabl.Locale = CultureInfo.InvariantCulture

        JetFill(tabl, sqlCommand, connectionString)
        Return tabl
    End Function
    ''' <summary>
    ''' Both branches test the current cell rather than e.ColumnIndex. Each reads CODE from column 0
    ''' of the current row into EE and uses it as the Rs6 key.
    ''' </summary>
    Private Sub DGd3_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd3.CellClick

        If DGd3.CurrentCell.ColumnIndex = 0 Then

            EE = DGd3(0, DGd3.CurrentRow.Index).Value

            ' Requery refreshes Rs6 before the seek so the row is found with its latest values.
            ' EOF after Seek means no Rs6 row has that CODE, and then the click does nothing.
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Not Rs6.EOF Then

                ' Nulls are filled as for column 2 below, so the panel never receives DBNull.
                For I As Integer = 0 To Rs6.Fields.Count - 1 Step 1
                    If IsDBNull(Rs6.Fields(I).Value) Then
                        If Rs6.Fields(I).Type = 202 Then
                            Rs6.Fields(I).Value = ""
                        Else
                            Rs6.Fields(I).Value = 0
                        End If
                        ' Unlike OdRcdChgA, this loop calls Update after each filled field, so the
                        ' fills are saved one at a time.
                        Rs6.Update()
                    End If
                Next

                PanTex3ConTrolAdd()

            End If

        End If

        ' Column 2 toggles the order language. A blank or all-space ODRLANG becomes "EN" and any
        ' other value becomes blank, so "EN" turns into "" on the next click. The row-index check
        ' ignores clicks on the header row.
        If DGd3.CurrentCell.ColumnIndex = 2 AndAlso e.RowIndex >= 0 Then

            EE = DGd3(0, DGd3.CurrentRow.Index).Value

            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Not Rs6.EOF Then

                For I As Integer = 0 To Rs6.Fields.Count - 1 Step 1
                    If IsDBNull(Rs6.Fields(I).Value) Then
                        If Rs6.Fields(I).Type = 202 Then
                            Rs6.Fields(I).Value = ""
                        Else
                            Rs6.Fields(I).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next

                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                    Rs6.Fields("ODRLANG").Value = "EN"
                    DGd3(2, DGd3.CurrentRow.Index).Value = "EN"
                    ' RemarkChange runs while the new language is set but not yet saved. Rs6 stays
                    ' on the same row, so the Update below saves the language along with any other
                    ' field set on that row by then.
                    RemarkChange()
                Else
                    Rs6.Fields("ODRLANG").Value = ""

                    DGd3(2, DGd3.CurrentRow.Index).Value = ""

                    RemarkChange()
                End If

                Rs6.Update()

                ' RMK01 to RMK30 are copied back into grid columns 6 to 35 after the save. The
                ' grid then shows the stored remarks without a full refresh.
                DGd3(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK01").Value
                DGd3(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK02").Value
                DGd3(8, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK03").Value
                DGd3(9, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK04").Value
                DGd3(10, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK05").Value
                DGd3(11, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK06").Value
                DGd3(12, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK07").Value
                DGd3(13, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK08").Value
                DGd3(14, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK09").Value
                DGd3(15, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK10").Value
                DGd3(16, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK11").Value
                DGd3(17, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK12").Value
                DGd3(18, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK13").Value
                DGd3(19, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK14").Value
                DGd3(20, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK15").Value
                DGd3(21, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK16").Value
                DGd3(22, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK17").Value
                DGd3(23, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK18").Value
                DGd3(24, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK19").Value
                DGd3(25, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK20").Value
                DGd3(26, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK21").Value
                DGd3(27, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK22").Value
                DGd3(28, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK23").Value
                DGd3(29, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK24").Value
                DGd3(30, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK25").Value
                DGd3(31, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK26").Value
                DGd3(32, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK27").Value
                DGd3(33, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK28").Value
                DGd3(34, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK29").Value
                DGd3(35, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK30").Value

            End If

        End If


    End Sub
    ''' <summary>
    ''' Reads ODRLANG from the current Rs6 row, so Rs6 must be open and positioned on a record. Trim
    ''' on a DBNull value would raise an error, and the null-filling in DGd3_CellClick prevents that
    ''' for rows it has visited.
    ''' </summary>
    Public Sub RemarkChangeOLD()
        If Trim(Rs6.Fields("ODRLANG").Value) = "EN" Then

        Else

        End If

    End Sub

End Class
