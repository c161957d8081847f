' Saves an order's header fields and lets the user edit per-factory discounts and remarks before
' printing. OdRcdChgA copies dates, the order number and two sets of ten mark lines from the Text8
' boxes into the Rs2 record for PINO, creating the record if it is missing, and then chooses
' between OdrAll and the factory grid. Dgd3Refresh lays out the form and fills DGd3 from TABLE1
' through GetData, which returns a DataTable that nothing here writes back. The grid's click
' handlers instead seek and update the matching row through the Rs6 recordset. DGd3ReOPenRs6
' reopens Rs6, may stamp PPINO into every row, and then shows the grid.
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Reflection
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Sub OdRcdChgA()
        ' Requery picks up rows added since Rs2 was opened, so the Seek on PINO does not wrongly
        ' miss a record and add a duplicate.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        Rs2.Seek(PINO)             '使用 MAODNBR index 製造命令
        If Rs2.EOF = False Then
            '設定各項內容 2006/06/26 05:54P
            For EE As Integer = 0 To Rs2.Fields.Count - 1
                ' Nulls are replaced before any field is written: type 202 fields get an empty
                ' string and every other type gets 0. For example, a null text column becomes ""
                ' and a null numeric column becomes 0.
                If IsDBNull(Rs2.Fields(EE).Value) Then
                    If Rs2.Fields(EE).Type = 202 Then
                        Rs2.Fields(EE).Value = ""
                    Else
                        Rs2.Fields(EE).Value = 0
                    End If
                End If
            Next
            ' Saves the null cleanup on its own, before the form values are copied in.
            Rs2.Update()
            ' A box that does not hold a valid date leaves ODRDTE or DELDTE unchanged. In the
            ' new-record branch, that field keeps the 0 it was given below.
            If IsDate(Text8(0).Text) Then
                Rs2.Fields("ODRDTE").Value = Text8(0).Text
            End If
            If IsDate(Text8(1).Text) Then
                Rs2.Fields("DELDTE").Value = Text8(1).Text
            End If
            Rs2.Fields("ODRNBR").Value = Text8(32).Text
            ' Text8(2) to Text8(11) map to SHMK1 to SHMK10, and Text8(12) to Text8(21) map to
            ' SDMK1 to SDMK10. The order must match the hide loop further down.
            Rs2.Fields("SHMK1").Value = Text8(2).Text
            Rs2.Fields("SHMK2").Value = Text8(3).Text
            Rs2.Fields("SHMK3").Value = Text8(4).Text
            Rs2.Fields("SHMK4").Value = Text8(5).Text
            Rs2.Fields("SHMK5").Value = Text8(6).Text
            Rs2.Fields("SHMK6").Value = Text8(7).Text
            Rs2.Fields("SHMK7").Value = Text8(8).Text
            Rs2.Fields("SHMK8").Value = Text8(9).Text
            Rs2.Fields("SHMK9").Value = Text8(10).Text
            Rs2.Fields("SHMK10").Value = Text8(11).Text

            Rs2.Fields("SDMK1").Value = Text8(12).Text
            Rs2.Fields("SDMK2").Value = Text8(13).Text
            Rs2.Fields("SDMK3").Value = Text8(14).Text
            Rs2.Fields("SDMK4").Value = Text8(15).Text
            Rs2.Fields("SDMK5").Value = Text8(16).Text
            Rs2.Fields("SDMK6").Value = Text8(17).Text
            Rs2.Fields("SDMK7").Value = Text8(18).Text
            Rs2.Fields("SDMK8").Value = Text8(19).Text
            Rs2.Fields("SDMK9").Value = Text8(20).Text
            Rs2.Fields("SDMK10").Value = Text8(21).Text

            Rs2.Update()
        Else
            ' A new record has every field filled with "" or 0 before it is saved. After that, no
            ' field is left null.
            Rs2.AddNew()
            For EE As Integer = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(EE).Type = 202 Then
                    Rs2.Fields(EE).Value = ""
                Else
                    Rs2.Fields(EE).Value = 0
                End If
            Next
            Rs2.Update()
            ' RecordCount is read after the new row has been saved, so it includes that row. With
            ' 4 existing records, ITMREC becomes 5.
            Rs2.Fields("ITMREC").Value = Rs2.RecordCount
            Rs2.Fields("MAODNBR").Value = Trim(PINO)  '存入 訂單號 資料庫 欄位

            If IsDate(Text8(0).Text) Then
                Rs2.Fields("ODRDTE").Value = Text8(0).Text
            End If
            If IsDate(Text8(1).Text) Then
                Rs2.Fields("DELDTE").Value = Text8(1).Text
            End If
            Rs2.Fields("ODRNBR").Value = Text8(32).Text
            Rs2.Fields("SHMK1").Value = Text8(2).Text
            Rs2.Fields("SHMK2").Value = Text8(3).Text
            Rs2.Fields("SHMK3").Value = Text8(4).Text
            Rs2.Fields("SHMK4").Value = Text8(5).Text
            Rs2.Fields("SHMK5").Value = Text8(6).Text
            Rs2.Fields("SHMK6").Value = Text8(7).Text
            Rs2.Fields("SHMK7").Value = Text8(8).Text
            Rs2.Fields("SHMK8").Value = Text8(9).Text
            Rs2.Fields("SHMK9").Value = Text8(10).Text
            Rs2.Fields("SHMK10").Value = Text8(11).Text

            Rs2.Fields("SDMK1").Value = Text8(12).Text
            Rs2.Fields("SDMK2").Value = Text8(13).Text
            Rs2.Fields("SDMK3").Value = Text8(14).Text
            Rs2.Fields("SDMK4").Value = Text8(15).Text
            Rs2.Fields("SDMK5").Value = Text8(16).Text
            Rs2.Fields("SDMK6").Value = Text8(17).Text
            Rs2.Fields("SDMK7").Value = Text8(18).Text
            Rs2.Fields("SDMK8").Value = Text8(19).Text
            Rs2.Fields("SDMK9").Value = Text8(20).Text
            Rs2.Fields("SDMK10").Value = Text8(21).Text

            ' Only this branch overwrites the Text8(32) value just written to ODRNBR, replacing it
            ' with PPINO.
            Rs2.Fields("ODRNBR").Value = PPINO
            Rs2.Update()
        End If

        '各項製造命令說明 2016/07/09 10:41A {
        If Trim(Text5(5).Text) <> "" Then
            ' OptAcnt2 is checked before the tests below. This steers the branch toward
            ' DGd3Refresh rather than OdrAll.
            OptAcnt2.Checked = True
            If OptKind1.Checked = True Then
                If OptAcnt2.Checked = False Then
                    ' Each pass of EE from 2 to 6 hides four boxes: EE, EE+5, EE+10 and EE+15.
                    ' Together they cover Text8(2) to Text8(21), which are the SHMK and SDMK
                    ' inputs.
                    For EE As Integer = 2 To 6
                        Text8(EE).Visible = False
                        Text8(EE + 5).Visible = False
                        Text8(EE + 10).Visible = False
                        Text8(EE + 15).Visible = False
                    Next
                    Label5(6).Visible = False
                    Label5(7).Visible = False
                    Label5(8).Visible = False
                    Label5(9).Visible = False

                    OdrAll()
                Else
                    DGd3Refresh()

                End If
            Else
                DGd3Refresh()
            End If
        Else
            ' With Text5(5) blank, OdrAll runs only when OptKind1 is checked and OptAcnt2 is not.
            ' Every other combination shows the factory grid.
            If OptKind1.Checked = True Then
                If OptAcnt2.Checked = False Then
                    For EE As Integer = 2 To 6
                        Text8(EE).Visible = False
                        Text8(EE + 5).Visible = False
                        Text8(EE + 10).Visible = False
                        Text8(EE + 15).Visible = False
                    Next
                    Label5(6).Visible = False
                    Label5(7).Visible = False
                    Label5(8).Visible = False
                    Label5(9).Visible = False

                    OdrAll()
                Else
                    DGd3Refresh()

                End If
            Else
                DGd3Refresh()
            End If
        End If
        '} 2016/07/09 10:41A end
    End Sub

    ''' <summary>
    ''' Empty body; calling it has no effect.
    ''' </summary>
    Sub OdAcntChk()
    End Sub

    Sub DGd3ReOPenRs6()
        ' Rs6 and its connection are closed and reopened only when RsOp6 is "Y". RsOp6 is reset to
        ' "N" so that other code sees the closed state.
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()

            RsOp6 = "N"

            ReOpenRs6() '開啟暫存檔 6
        End If
        Rs6.Source = "SELECT CODE,SNME,CHOS1,ODRNBR,DSCNT,DSCNTAMT,SCSTDLR,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE"
        '2005/08/02 11:19P 開啟並排除排它性=-1,允許他人修改=-1, 唯讀=1, 可讀寫=3    ,讀寫=2，唯讀=1 ,廣域鎖定=3的意思，沒有鎖定=-1 ,保留鎖定=2 ,儲存後才鎖定=4
        Rs6.Open(Missing.Value, Missing.Value, -1, -1, -1)

        ' An empty TABLE1 shows a message, and the grid is not refreshed.
        If Rs6.RecordCount = 0 Then
            MsgBox("XXXXXXXXXXXX !")
        Else
            ' For the "NTU" case, every row's ODRNBR is set to PPINO before display, one Update
            ' per row.
            If CaseType = "NTU" Then
                Rs6.MoveFirst()
                Do While Rs6.EOF = False
                    Rs6.Fields("ODRNBR").Value = PPINO
                    Rs6.Update()
                    Rs6.MoveNext()
                Loop
            End If

            ' DGd3Refresh, called next, resets OneTwo to "". The "TWO" value does not survive this
            ' call.
            ExpTableStru.OneTwo = "TWO"
            ExpTableStru.NowScr = 1

            DGd3Refresh()
        End If
    End Sub

    Sub Dgd3Refreshold()
    End Sub

    Private Sub Cmd2_Click(ByVal Index As Integer)
    End Sub

    Sub RorL()
    End Sub

    '供應商編號處理 2006/03/22 10:57A
    Sub Dgd3Refresh()
        ControlHide()
        '讀取供應商檔案 2005/06/26 02:55P
        If RsOp6 = "N" Then
            OpenRs6()

        End If
        Me.Top = 0
        Me.Left = 0
        ' Form size is a fixed 7200 by 9600 base scaled by ScrRate and ScrRate2. The grid and
        ' button below are sized from it.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        '清除表格
        DGd3.Rows.Clear()

        DGd3.Visible = True
        DGd3.Top = Me.Top + ScrRate * 400
        DGd3.Left = Me.Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = Me.Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"

        ' Clears the flag that DGd3ReOPenRs6 set to "TWO".
        ExpTableStru.OneTwo = ""

        DGd3.Width = Me.Width
        CmdDo.Visible = True
        CmdDo.Top = Me.Top
        CmdDo.ForeColor = Color.Red
        CmdDo.Left = DGd3.Left
        CmdDo.Height = ScrRate * 400
        CmdDo.Width = DGd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 ! "

        Try
            DGd3.AutoGenerateColumns = True
            ' Column order in this SELECT drives the header indexes below: CODE 0, CHOS1 1, SNME
            ' 2, ODRNBR 3, DSCNT 4, DSCNTAMT 5, and RMK01 to RMK30 at 6 to 35. Reordering the
            ' SELECT without updating the headers mislabels the columns.
            bindingSource1.DataSource = GetData("SELECT CODE,CHOS1,SNME,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE")
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize


            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells) '自動設定寬度,直到出現捲軸為止

            ' Headers are assigned by position. If fewer columns come back, the exception is
            ' caught and shown as a message instead of ending the refresh.
            DGd3.Columns(0).HeaderText = "工廠代碼"
            DGd3.Columns(1).HeaderText = "點兩下選印"
            DGd3.Columns(2).HeaderText = "簡名"
            DGd3.Columns(3).HeaderText = "訂單別號"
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
            MsgBox("WRONG" & vbCrLf & ex.Message)
        End Try
        DGd3.Focus()
    End Sub
    ''' <summary>
    ''' Builds a Jet 4.0 OLE DB connection string for the password-protected file and fills a new
    ''' DataTable through JetFill. Invariant culture keeps sorting and comparisons in the table
    ''' independent of the user's locale.
    ''' </summary>
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable
        ' The order's factory file that OpenRs6 opens and the print reads: NoMrpAcntDir, the
        ' trimmed PINO plus ".MDB".
        Mdb6 = NoMrpAcntDir & Trim(PINO) & ".MDB;"
        ' Mdb6 already ends with ";". The space that follows separates it from the password
        ' property.
        Dim connectionString As String = _
        "Provider=microsoft.jet.oledb.4.0; " & _
        "Data Source=" & Mdb6 & " " & _
        "Jet OLEDB:Database Password=" & PSWD & ";"



        Dim table As New DataTable()
        table.Locale = CultureInfo.InvariantCulture

        JetFill(table, sqlCommand, connectionString)

        Return table
    End Function

    Private Sub DGd3_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd3.CellClick
        ' 先查看是第幾列,按下 打勾的訂單
        If DGd3.CurrentCell.ColumnIndex = 0 Then

            ' EE is the form-level field, not the loop variable in OdRcdChgA. It holds the code
            ' that Rs6 is positioned on when PanTex3ConTrolAdd runs.
            EE = DGd3(0, DGd3.CurrentRow.Index).Value  '取得 工廠代碼

            Rs6.Requery()
            Rs6.Index = "CODE"       '使用 RS6 索引 CODE
            Rs6.Seek(EE)

            If Rs6.EOF = False Then
                For F As Integer = 0 To Rs6.Fields.Count - 1
                    ' Each null is replaced and saved immediately, one Update per field. The
                    ' editing controls then never see a null.
                    If IsDBNull(Rs6.Fields(F).Value) = True Then
                        If Rs6.Fields(F).Type = 202 Then
                            Rs6.Fields(F).Value = ""
                        Else
                            Rs6.Fields(F).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next F
                PanTex3ConTrolAdd()
            End If
        End If
    End Sub

    Private Sub DGd3_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd3.MouseDoubleClick
        ' Acts on the current row wherever the double click lands, including outside column 1.
        EE = DGd3(0, DGd3.CurrentRow.Index).Value

        Rs6.Requery()
        Rs6.Index = "CODE"       '使用 RS6 索引 CODE
        Rs6.Seek(EE)

        If Rs6.EOF = False Then
            For F As Integer = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(F).Value) = True Then
                    If Rs6.Fields(F).Type = 202 Then
                        Rs6.Fields(F).Value = ""
                    Else
                        Rs6.Fields(F).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next F

            ' CHOS1 toggles between "*" and "". A blank value becomes "*", and any non-blank
            ' value, not only "*", becomes "". Trim is safe here because nulls were just replaced.
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                Rs6.Fields("CHOS1").Value = "*"
                ' The grid cell is set by hand because the grid is bound to the GetData table, not
                ' to Rs6.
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
