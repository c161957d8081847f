' Edits the SHMK1–10 and SDMK1–10 text of one order, saves it, and then shows a grid of TABLE1
' rows from that order's own Jet database for editing before printing. Click handlers store the
' current box's number suffix in T1, and the shared KeyDown handler uses T1 to move focus between
' Text82 and Text821. PageDown calls OdRcdChgA, which writes the dates and the twenty boxes into
' the Rs2 record found by ExpTableStru.PINO, or adds that record if it is missing. OdRcdChgA then
' calls Dgd3Refresh, which may renumber ODRNBR through Rs6, lays out the form and loads the grid
' through GetData.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Math
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is bound through this one BindingSource, and each refresh replaces its DataSource
    ''' with a newly filled table.
    ''' </summary>
    Dim bindingSource1 As New BindingSource
    ''' <summary>
    ''' Dgd3Refresh renumbers ODRNBR only when this holds non-blank text; blank or whitespace-only
    ''' text skips the renumbering.
    ''' </summary>
    Dim Text506 As String
    ''' <summary>
    ''' Stores the clicked box's number suffix in T1 so KeyDown can build the neighbour's name:
    ''' clicking Text816 sets 16, and Down then focuses "Text8" &amp; 17.
    ''' </summary>
    Private Sub Text816_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text819.Click
        T1 = 19
    End Sub

    Private Sub Text820_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    Private Sub Text821_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    ''' <summary>
    ''' All twenty boxes share this handler and T1; the target name is "Text8" &amp; (T1 ± 1), so T1
    ''' = 9 plus one gives "Text810". The bounds 2 and 21 keep every built name within Text82 to
    ''' Text821.
    ''' </summary>
    Private Sub Text82_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text821.KeyDown, Text820.KeyDown, Text819.KeyDown, Text818.KeyDown, Text817.KeyDown, Text816.KeyDown, Text815.KeyDown, Text814.KeyDown, Text813.KeyDown, Text812.KeyDown, Text811.KeyDown, Text810.KeyDown, Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown, Text85.KeyDown, Text84.KeyDown, Text83.KeyDown, Text82.KeyDown
        T1 = T1
        ' Enter moves forward but stops at Text821 without wrapping.
        If e.KeyCode = Keys.Enter Then
            If T1 < 21 Then
                Me.Controls("Text8" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                T1 = T1
            End If
        End If

        ' Ctrl+2 steps forward like Down and wraps from Text821 back to Text82. Enter
        ' stops at Text821 instead.
        If e.KeyCode = Keys.D2 AndAlso e.Control Then
            If T1 < 21 Then
                Me.Controls("Text8" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text82.Focus()
                T1 = 2
            End If
        End If

        ' Up stops at Text82; pressing it there refocuses Text82 and sets T1 to 2.
        If e.KeyCode = Keys.Up Then
            If T1 > 2 Then
                Me.Controls("Text8" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                Text82.Focus()
                T1 = 2
            End If
        End If

        ' Down wraps from Text821 back to Text82, the same as Ctrl+2.
        If e.KeyCode = Keys.Down Then
            If T1 < 21 Then
                Me.Controls("Text8" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                Text82.Focus()
                T1 = 2
            End If
        End If
        ' PageDown saves from whichever box has focus and then switches the form to the grid view.
        If e.KeyCode = Keys.PageDown Then
            Call OdRcdChgA()
        End If
    End Sub
    ''' <summary>
    ''' Requery picks up the current rows, and Index must be set before Seek so the lookup runs on
    ''' PINUMBER. After Seek, EOF means no row matched PINO, so a row is added instead of updated.
    ''' Both branches fill the same twenty fields, and each one ends in Dgd3Refresh.
    ''' </summary>
    Sub OdRcdChgA()
        Call ControlHide() : Rs2.Requery() : Rs2.Index = "PINUMBER"
        Rs2.Seek(ExpTableStru.PINO, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            For i = 0 To Rs2.Fields.Count - 1
                ' Before the edit, nulls are replaced: adVarWChar fields get "" and any other type
                ' gets 0. The first Update stores this cleanup before the new values are written.
                If IsDBNull(Rs2.Fields(i).Value) Then
                    If Rs2.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(i).Value = ""
                    Else
                        Rs2.Fields(i).Value = 0
                    End If
                End If
            Next
            Rs2.Update()
            ' Text that IsDate rejects, including an empty box, leaves both the stored date and
            ' ExpTableStru's copy unchanged.
            If IsDate(Text80.Text) = True Then
                Rs2.Fields("ODRDTE").Value = Text80.Text : ExpTableStru.MODDT = Text80.Text
            End If
            If IsDate(Text81.Text) = True Then
                Rs2.Fields("DELDTE").Value = Text81.Text : ExpTableStru.MDLDT = Text81.Text
            End If
            ' Boxes map in order: Text82–Text811 go to SHMK1–SHMK10 and Text812–Text821 go to
            ' SDMK1–SDMK10, the same numbering that KeyDown walks.
            Rs2.Fields("SHMK1").Value = Text82.Text : Rs2.Fields("SHMK2").Value = Text83.Text
            Rs2.Fields("SHMK3").Value = Text84.Text : Rs2.Fields("SHMK4").Value = Text85.Text
            Rs2.Fields("SHMK5").Value = Text86.Text : Rs2.Fields("SHMK6").Value = Text87.Text
            Rs2.Fields("SHMK7").Value = Text88.Text : Rs2.Fields("SHMK8").Value = Text89.Text
            Rs2.Fields("SHMK9").Value = Text810.Text
            Rs2.Fields("SHMK10").Value = Text811.Text
            Rs2.Fields("SDMK1").Value = Text812.Text : Rs2.Fields("SDMK2").Value = Text813.Text
            Rs2.Fields("SDMK3").Value = Text814.Text : Rs2.Fields("SDMK4").Value = Text815.Text
            Rs2.Fields("SDMK5").Value = Text816.Text : Rs2.Fields("SDMK6").Value = Text817.Text
            Rs2.Fields("SDMK7").Value = Text818.Text : Rs2.Fields("SDMK8").Value = Text819.Text
            Rs2.Fields("SDMK9").Value = Text820.Text
            Rs2.Fields("SDMK10").Value = Text821.Text
            Rs2.Update()
        Else
            ' The new row gets "" in every adVarWChar field and 0 in every other field. It is
            ' stored once before the key and text values are written.
            Rs2.AddNew()
            For i = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs2.Fields(i).Value = ""
                Else
                    Rs2.Fields(i).Value = 0
                End If
            Next
            Rs2.Update()
            ' ITMREC is read from RecordCount after the blank row's Update, so it is taken after
            ' that row was stored. MAODNBR receives the trimmed PINO that the Seek above looked
            ' for.
            Rs2.Fields("ITMREC").Value = Rs2.RecordCount : Rs2.Fields("MAODNBR").Value = Trim(ExpTableStru.PINO)
            If IsDate(Text80.Text) = True Then
                Rs2.Fields("ODRDTE").Value = Text80.Text : ExpTableStru.MODDT = Text80.Text
            End If
            If IsDate(Text81.Text) = True Then
                Rs2.Fields("DELDTE").Value = Text81.Text : ExpTableStru.MDLDT = Text81.Text
            End If
            Rs2.Fields("SHMK1").Value = Text82.Text
            Rs2.Fields("SHMK2").Value = Text83.Text : Rs2.Fields("SHMK3").Value = Text84.Text
            Rs2.Fields("SHMK4").Value = Text85.Text : Rs2.Fields("SHMK5").Value = Text86.Text
            Rs2.Fields("SHMK6").Value = Text87.Text : Rs2.Fields("SHMK7").Value = Text88.Text
            Rs2.Fields("SHMK8").Value = Text89.Text
            Rs2.Fields("SHMK9").Value = Text810.Text
            Rs2.Fields("SHMK10").Value = Text811.Text
            Rs2.Fields("SDMK1").Value = Text812.Text : Rs2.Fields("SDMK2").Value = Text813.Text
            Rs2.Fields("SDMK3").Value = Text814.Text : Rs2.Fields("SDMK4").Value = Text815.Text
            Rs2.Fields("SDMK5").Value = Text816.Text : Rs2.Fields("SDMK6").Value = Text817.Text
            Rs2.Fields("SDMK7").Value = Text818.Text : Rs2.Fields("SDMK8").Value = Text819.Text
            Rs2.Fields("SDMK9").Value = Text820.Text
            Rs2.Fields("SDMK10").Value = Text821.Text
            Rs2.Update()
        End If
        ' The grid is rebuilt after either branch, so the user always moves on to the TABLE1 view
        ' after saving.
        Call Dgd3Refresh()
    End Sub
    ''' <summary>
    ''' Builds the same layout as Dgd3Refresh, but its query has no ODRLANG, so every later column
    ''' sits one position lower. It also tests "ST" rather than "STA", and headers are set only by
    ''' position.
    ''' </summary>
    Sub Dgd3RefreshOLD()
        Call ControlHide()
        If RsOp6 = "N" Then Call OpenRs6()
        Me.Top = 0 : Me.Left = 0
        Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600
        Dgd3.Rows.Clear()
        Dgd3.Visible = True
        Dgd3.Top = Me.Top + ScrRate * 400 : Dgd3.Left = Me.Left
        Dgd3.Height = ScrRate * 6000
        Dgd3.Width = Me.Width - 20
        Dgd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"
        ExpTableStru.OneTwo = ""
        Dgd3.Width = Me.Width
        CmdDo.Visible = True : CmdDo.Top = Me.Top : CmdDo.ForeColor = Color.Red
        CmdDo.Left = Dgd3.Left : CmdDo.Height = ScrRate * 400 : CmdDo.Width = Dgd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"
        Try
            Dgd3.AutoGenerateColumns = True
            bindingSource1.DataSource = GetData(("SELECT CODE,CHOS1,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE"))
            Dgd3.DataSource = bindingSource1 : Dgd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            Dgd3.BorderStyle = BorderStyle.Fixed3D : Dgd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            Dgd3.ColumnHeadersVisible = True : Dgd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Dgd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Dgd3.Columns(0).HeaderText = "工廠代碼" : Dgd3.Columns(1).HeaderText = "點兩下選印"
            If CaseType = "ST" Or CaseType = "RT" Then
                Dgd3.Columns(3).HeaderText = "訂單別號"
            Else
                Dgd3.Columns(3).HeaderText = "無用途"
            End If
            Dgd3.Columns(4).HeaderText = "折扣%" : Dgd3.Columns(5).HeaderText = "金額折扣"
            Dgd3.Columns(6).HeaderText = "附註每行75碼,中文" : Dgd3.Columns(7).HeaderText = "只能輸37個字"
            Dgd3.Columns(8).HeaderText = "附註第 3 行 " : Dgd3.Columns(9).HeaderText = "附註第 4 行 "
            Dgd3.Columns(10).HeaderText = "附註第 5 行 " : Dgd3.Columns(11).HeaderText = "附註第 6 行 "
            Dgd3.Columns(12).HeaderText = "附註第 7 行 " : Dgd3.Columns(13).HeaderText = "附註第 8 行 "
            Dgd3.Columns(14).HeaderText = "附註第 9 行 " : Dgd3.Columns(15).HeaderText = "附註第 10 行 "
            Dgd3.Columns(16).HeaderText = "附註第 11 行 " : Dgd3.Columns(17).HeaderText = "附註第 12 行 "
            Dgd3.Columns(18).HeaderText = "附註第 13 行 " : Dgd3.Columns(19).HeaderText = "附註第 14 行 "
            Dgd3.Columns(20).HeaderText = "附註第 15 行 " : Dgd3.Columns(21).HeaderText = "附註第 16 行 "
            Dgd3.Columns(22).HeaderText = "附註第 17 行 " : Dgd3.Columns(23).HeaderText = "附註第 18 行 "
            Dgd3.Columns(24).HeaderText = "附註第 19 行 " : Dgd3.Columns(25).HeaderText = "附註第 20 行 "
            Dgd3.Columns(26).HeaderText = "附註第 21 行 " : Dgd3.Columns(27).HeaderText = "附註第 22 行 "
            Dgd3.Columns(28).HeaderText = "附註第 23 行 " : Dgd3.Columns(29).HeaderText = "附註第 24 行 "
            Dgd3.Columns(30).HeaderText = "附註第 25 行 " : Dgd3.Columns(31).HeaderText = "附註第 26 行 "
            Dgd3.Columns(32).HeaderText = "附註第 27 行 " : Dgd3.Columns(33).HeaderText = "附註第 28 行 "
            Dgd3.Columns(34).HeaderText = "附註第 29 行 " : Dgd3.Columns(35).HeaderText = "附註第 30 行 "
        Catch ex As Exception
            MsgBox("WRONG")
        End Try
        Dgd3.Focus()
    End Sub
    ''' <summary>
    ''' Rs6 is opened, and the renumbering below is tried, only when RsOp6 is "N". The renumbering
    ''' needs CaseType "RT", ExpTableStru.MPUMK other than "P" and a non-blank Text506.
    ''' </summary>
    Sub Dgd3Refresh()
        Call ControlHide()
        If RsOp6 = "N" Then
            Call OpenRs6()
            If CaseType = "RT" Then
                If ExpTableStru.MPUMK <> "P" And Trim(Text506) <> "" Then
                    Rs6.Requery() : Rs6.Index = "CODE"
                    ' EOF and BOF together mean Rs6 has no rows, so there is nothing to number.
                    If Rs6.EOF = True And Rs6.BOF = True Then
                    Else
                        ' Rows are numbered in CODE index order: with Text506 = "A12" they get
                        ' ODRNBR "A12-1", "A12-2" and so on. The loop ends at EOF or after
                        ' Fields.Count passes, whichever comes first.
                        Rs6.MoveFirst()
                        For m = 0 To Rs6.Fields.Count - 1
                            Rs6.Fields("ODRNBR").Value = Trim(Text506) & "-" & m + 1
                            Rs6.Update() : Rs6.MoveNext()
                            If Rs6.EOF = True Or Rs6.BOF = True Then Exit For
                        Next
                    End If
                    If RsOp6 = "Y" Then
                    End If
                End If
            End If
        End If
        ' Sizes scale by ScrRate and ScrRate2. With ScrRate 0.1 the form is 720 high, CmdDo takes
        ' the top 40 and the grid starts at 40 with height 600.
        Me.Top = 0 : Me.Left = 0
        Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600
        Dgd3.Rows.Clear()
        Dgd3.Visible = True
        Dgd3.Top = Me.Top + ScrRate * 400 : Dgd3.Left = Me.Left
        Dgd3.Height = ScrRate * 6000
        Dgd3.Width = Me.Width - 20
        Dgd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"
        ExpTableStru.OneTwo = ""
        ' This later assignment decides the final grid width, replacing the Me.Width - 20 set
        ' above.
        Dgd3.Width = Me.Width
        CmdDo.Visible = True : CmdDo.Top = Me.Top : CmdDo.ForeColor = Color.Red
        CmdDo.Left = Dgd3.Left : CmdDo.Height = ScrRate * 400 : CmdDo.Width = Dgd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"
        ' Any exception while loading or labelling shows "WRONG" and leaves the grid with whatever
        ' was bound before the failure.
        Try
            Dgd3.AutoGenerateColumns = True
            ' The SELECT's column order fixes the positions used by the headers below: 0 CODE, 1
            ' CHOS1, 2 ODRLANG, 3 ODRNBR, 4 DSCNT, 5 DSCNTAMT and 6–35 RMK01–RMK30. Columns after
            ' 35 keep their field names as headers.
            bindingSource1.DataSource = GetData(("SELECT CODE,CHOS1,ODRLANG,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE"))
            Dgd3.DataSource = bindingSource1 : Dgd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            Dgd3.BorderStyle = BorderStyle.Fixed3D : Dgd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            Dgd3.ColumnHeadersVisible = True : Dgd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            Dgd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Dgd3.Columns(0).HeaderText = "工廠代碼" : Dgd3.Columns(1).HeaderText = "點一下選印" : Dgd3.Columns(2).HeaderText = "點此格印英文訂單"
            ' Column 3 (ODRNBR) gets a label of its own only for CaseType "STA" or "RT"; every
            ' other case gets the other label.
            If CaseType = "STA" Or CaseType = "RT" Then
                Dgd3.Columns(3).HeaderText = "訂單別號"
            Else
                Dgd3.Columns(3).HeaderText = "無用途"
            End If
            Dgd3.Columns(4).HeaderText = "折扣%" : Dgd3.Columns(5).HeaderText = "金額折扣"
            Dgd3.Columns(6).HeaderText = "附註每行75碼,中文" : Dgd3.Columns(7).HeaderText = "只能輸37個字"
            Dgd3.Columns(8).HeaderText = "附註第 3 行 " : Dgd3.Columns(9).HeaderText = "附註第 4 行 "
            Dgd3.Columns(10).HeaderText = "附註第 5 行 " : Dgd3.Columns(11).HeaderText = "附註第 6 行 "
            Dgd3.Columns(12).HeaderText = "附註第 7 行 " : Dgd3.Columns(13).HeaderText = "附註第 8 行 "
            Dgd3.Columns(14).HeaderText = "附註第 9 行 " : Dgd3.Columns(15).HeaderText = "附註第 10 行 "
            Dgd3.Columns(16).HeaderText = "附註第 11 行 " : Dgd3.Columns(17).HeaderText = "附註第 12 行 "
            Dgd3.Columns(18).HeaderText = "附註第 13 行 " : Dgd3.Columns(19).HeaderText = "附註第 14 行 "
            Dgd3.Columns(20).HeaderText = "附註第 15 行 " : Dgd3.Columns(21).HeaderText = "附註第 16 行 "
            Dgd3.Columns(22).HeaderText = "附註第 17 行 " : Dgd3.Columns(23).HeaderText = "附註第 18 行 "
            Dgd3.Columns(24).HeaderText = "附註第 19 行 " : Dgd3.Columns(25).HeaderText = "附註第 20 行 "
            Dgd3.Columns(26).HeaderText = "附註第 21 行 " : Dgd3.Columns(27).HeaderText = "附註第 22 行 "
            Dgd3.Columns(28).HeaderText = "附註第 23 行 " : Dgd3.Columns(29).HeaderText = "附註第 24 行 "
            Dgd3.Columns(30).HeaderText = "附註第 25 行 " : Dgd3.Columns(31).HeaderText = "附註第 26 行 "
            Dgd3.Columns(32).HeaderText = "附註第 27 行 " : Dgd3.Columns(33).HeaderText = "附註第 28 行 "
            Dgd3.Columns(34).HeaderText = "附註第 29 行 " : Dgd3.Columns(35).HeaderText = "附註第 30 行 "
        Catch ex As Exception
            MsgBox("WRONG")
        End Try
        Dgd3.Focus()

    End Sub

    ''' <summary>
    ''' Opens the order's own database, which is OOdrAcntDir plus the trimmed PINO plus ".MDB;". The
    ''' trailing semicolon in Mdb6 ends the Data Source value before the password key. The table
    ''' uses InvariantCulture, so parsing and sorting do not follow the machine's regional settings.
    ''' JetFill fills the table from the query, and the filled table is returned to the caller. Mdb6
    ''' is overwritten on every call.
    ''' </summary>
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable
        Mdb6 = OOdrAcntDir & Trim(ExpTableStru.PINO) & ".MDB;"
        Dim OonStr As String = "Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";"
        Dim table As New DataTable()
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, OonStr)
        Return table
    End Function
End Class
