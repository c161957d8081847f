' Saves the order header's dates and two sets of ten mark lines from the form's text boxes into
' Rs2, either updating the row that matches the current PINO or adding one, then rebuilds the
' per-factory discount and remark grid. Dgd3Refresh reopens Rs6 when it is closed, can renumber
' ODRNBR, lays out the form, and binds DGd3 through bindingSource1 to a DataTable that GetData
' reads from a per-order Jet database. The flag RsOp6 is shared state: code that closes Rs6 sets
' it to "N" so the next Dgd3Refresh opens Rs6 again. DGd3ReOPenRs6old checks II before returning
' to the grid.
Imports System.Data.OleDb

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lives as long as the form; each Dgd3Refresh gives it a new DataTable as its DataSource.
    ''' </summary>
    Private bindingSource1 As New BindingSource
    ''' <summary>
    ''' Prefix for the ODRNBR renumbering in Dgd3Refresh; when it is empty that renumbering is
    ''' skipped.
    ''' </summary>
    Private Text506$

    Public Sub OdRcdChgA()
        ControlHide()
        Rs2.Requery()
        ' Index must be set before Seek, which searches that index, and Requery runs first so that
        ' rows added since the last read are found. adSeekFirstEQ lands on the first match, and no
        ' match leaves EOF True, which sends control to the AddNew branch.
        Rs2.Index = "PINUMBER"
        Rs2.Seek(ExpTableStru.PINO, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            ' Existing nulls are replaced with "" for type 202 (ADO's variable-length Unicode
            ' text) and with 0 for every other type, and this is committed before the form values
            ' are written.
            For i As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(i).Value) Then
                    If Rs2.Fields(i).Type = 202 Then
                        Rs2.Fields(i).Value = ""
                    Else
                        Rs2.Fields(i).Value = 0
                    End If
                End If
            Next
            Rs2.Update()

            ' A date is written only when the text parses as a date; otherwise both the stored
            ' date and the ExpTableStru copy keep their earlier values.
            If IsDate(Text80.Text) = True Then
                Rs2.Fields("ODRDTE").Value = Text80.Text
                ExpTableStru.MODDT = Text80.Text
            End If
            If IsDate(Text81.Text) = True Then
                Rs2.Fields("DELDTE").Value = Text81.Text
                ExpTableStru.MDLDT = Text81.Text
            End If
            ' Mark text is written as typed, so an empty box clears the stored line.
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
            ' A new row starts with every field set to "" or 0, so none stays null, and it is
            ' committed before the key fields are filled.
            Rs2.AddNew()
            For i As Integer = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(i).Type = 202 Then
                    Rs2.Fields(i).Value = ""
                Else
                    Rs2.Fields(i).Value = 0
                End If
            Next
            Rs2.Update()

            ' ITMREC takes the RecordCount read after that first Update. MAODNBR gets the trimmed
            ' PINO, so the Seek at the top finds this row on the next call.
            Rs2.Fields("ITMREC").Value = Rs2.RecordCount
            Rs2.Fields("MAODNBR").Value = Trim(ExpTableStru.PINO)
            If IsDate(Text80.Text) = True Then
                Rs2.Fields("ODRDTE").Value = Text80.Text
                ExpTableStru.MODDT = Text80.Text
            End If
            If IsDate(Text81.Text) = True Then
                Rs2.Fields("DELDTE").Value = Text81.Text
                ExpTableStru.MDLDT = Text81.Text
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
        ' Runs after both branches, so every save ends with the grid rebuilt.
        Dgd3Refresh()

    End Sub

    ''' <summary>
    ''' Both paths close Rs6 and leave RsOp6 at "N", so Dgd3Refresh, which is reached only when II
    ''' is nonzero, opens Rs6 afresh.
    ''' </summary>
    Public Sub DGd3ReOPenRs6old()
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
            ReOpenRs6()
        End If
        ' When II is zero the user gets a message and PrtKind runs instead of the grid.
        If II = 0 Then
            MsgBox("你選的這張訂單記錄上是印過, 不過這張訂單未建會計檔 !! 等下請選 [要重算折扣] ! 以便建會計檔 !!")
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
            PrtKind()
            Return
        End If
        Rs6.Close()
        Conn6.Close()
        RsOp6 = "N"
        ' OneTwo keeps "TWO" only until Dgd3Refresh clears it, after its ControlHide call and its
        ' Rs6 handling.
        ExpTableStru.OneTwo = "TWO"
        ExpTableStru.NowScr = 1
        Dgd3Refresh()
    End Sub
    Public Sub Dgd3Refresh()
        ControlHide()
        ' Renumbering happens only on this fresh open, and only for CaseType "RT", with MPUMK not
        ' "P" and a nonempty Text506.
        If RsOp6 = "N" Then
            OpenRs6()
            If CaseType = "RT" Then
                If ExpTableStru.MPUMK <> "P" And Text506 <> "" Then
                    Rs6.Requery()
                    Rs6.Index = "CODE"
                    ' An empty recordset (EOF and BOF both True) skips the renumbering, so
                    ' MoveFirst is not called on it.
                    If Rs6.EOF = True And Rs6.BOF = True Then

                    Else
                        Rs6.MoveFirst()
                        ' Rows are numbered in CODE index order starting at 1: with Text506 "K7"
                        ' and three rows, ODRNBR becomes "K7-1", "K7-2", "K7-3". The loop ends
                        ' when MoveNext passes the last row.
                        For i As Integer = 0 To Integer.MaxValue - 1
                            Rs6.Fields("ODRNBR").Value = Text506 & "-" & (i + 1)
                            Rs6.Update()
                            Rs6.MoveNext()
                            If Rs6.EOF = True Or Rs6.BOF = True Then
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        End If
        Me.Top = 0
        Me.Left = 0
        ' Sizes scale by ScrRate and ScrRate2. For example, ScrRate 0.05 gives a form height of
        ' 360 and a grid height of 300 placed 20 below the top, which leaves that strip for CmdDo,
        ' whose height is also 20.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        DGd3.Rows.Clear()
        DGd3.Visible = True
        DGd3.Top = Me.Top + ScrRate * 400
        DGd3.Left = Me.Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = Me.Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"
        ExpTableStru.OneTwo = ""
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
            ' The captions below are assigned by column position, which follows this SELECT list:
            ' 0 CODE, 1 CHOS1, 2 ODRLANG, 3 ODRNBR, 4 DSCNT, 5 DSCNTAMT, and 6 to 35 RMK01 to
            ' RMK30. Reordering the list shifts the captions, and columns from NETAMT onward keep
            ' their field names.
            bindingSource1.DataSource =
                GetData("SELECT CODE,CHOS1,ODRLANG,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE")
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DGd3.Columns(0).HeaderText = "工廠代碼"
            DGd3.Columns(1).HeaderText = "點一下選印"
            DGd3.Columns(2).HeaderText = "點此格印英文訂單"
            ' Column 3 gets a different caption when CaseType is neither "STA" nor "RT".
            If CaseType = "STA" Or CaseType = "RT" Then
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
            ' Any failure in reading the data or setting the captions leaves the grid as far as it
            ' got and only shows a message.
            MsgBox("WRONG")
        End Try
        DGd3.Focus()
    End Sub
    Private Shared Function GetData(sqlCommand As String) As DataTable
        ' The database file is named by the trimmed PINO under OOdrAcntDir, and Mdb6 is
        ' overwritten on each call. Mdb6 already ends in a semicolon, which separates Data Source
        ' from the password keyword in the connection string.
        Mdb6 = OOdrAcntDir & Trim(ExpTableStru.PINO) & ".MDB;"
        Dim connectionString As String = "Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";"


        Dim table As New DataTable()
        ' The invariant locale keeps the table's culture-sensitive comparisons and sorting
        ' independent of the machine's regional settings.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        ' The table is returned as JetFill leaves it.
        JetFill(table, sqlCommand, connectionString)

        Return table
    End Function
End Class
