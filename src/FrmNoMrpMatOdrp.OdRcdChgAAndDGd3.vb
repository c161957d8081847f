' Saves an order's header marks into the Rs2 row keyed by ExpTableStru.PINO, then shows a
' per-factory grid on DGd3 where discount, amount discount and note lines are edited and factories
' are marked for printing. OdRcdChgA writes the Text8 boxes into Rs2 and then branches on Text5(5)
' and the option buttons, either to OdrAll or to Dgd3Refresh. DGd3ReOPenRs6 reloads Rs6 from
' TABLE1 and also ends in Dgd3Refresh. The grid is filled by GetData through its own connection,
' while the click handlers find the same factory again in Rs6 by CODE, so both sides must read
' TABLE1.
Imports ADODB
Imports System.Globalization

Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the order header for ExpTableStru.PINO into Rs2. The seek on index MAODNBR decides
    ''' between updating the existing row and appending a new one.
    ''' </summary>
    Sub OdRcdChgA()

        ' Requery re-runs Rs2's query so the seek works on current table contents.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        Rs2.Seek(ExpTableStru.PINO)
        ' A miss leaves Rs2 at EOF, which sends control to the AddNew branch.
        If Not Rs2.EOF Then
            ' Replaces each DBNull in the found row: fields typed adVarChar get "", any other type
            ' gets 0, and fields that already hold a value are left alone.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarChar Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next
            Rs2.Update()

            ' A date box whose text IsDate rejects, blank included, leaves the stored date
            ' unchanged; "abc" in Text8(0) keeps the old ODRDTE.
            If IsDate(Text8(0).Text) Then Rs2.Fields("ODRDTE").Value = Text8(0).Text
            If IsDate(Text8(1).Text) Then Rs2.Fields("DELDTE").Value = Text8(1).Text
            Rs2.Fields("ODRNBR").Value = Text8(32).Text
            ' Text8(2) to Text8(11) feed SHMK1 to SHMK10, and Text8(12) to Text8(21) feed SDMK1 to
            ' SDMK10; these are the twenty boxes the OdrAll path hides.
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

        Else       ' EOF
            ' With no header row yet, one is appended and every field gets "" or 0 by type, so no
            ' column is DBNull at its first save.
            Rs2.AddNew()
            For I = 0 To Rs2.Fields.Count - 1
                If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarChar Then
                    Rs2.Fields(I).Value = ""
                Else
                    Rs2.Fields(I).Value = 0
                End If
            Next
            Rs2.Update()

            ' RecordCount is read after the blank row has been saved; with four earlier rows and
            ' the new one counted, ITMREC becomes 5.
            Rs2.Fields("ITMREC").Value = Rs2.RecordCount
            ' The key is stored trimmed, while the seek above used PINO untrimmed.
            Rs2.Fields("MAODNBR").Value = Trim(ExpTableStru.PINO)

            If IsDate(Text8(0).Text) Then Rs2.Fields("ODRDTE").Value = Text8(0).Text
            If IsDate(Text8(1).Text) Then Rs2.Fields("DELDTE").Value = Text8(1).Text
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

            ' ODRNBR was already set from Text8(32); this later value from PPINO is the one a new
            ' row keeps.
            Rs2.Fields("ODRNBR").Value = PPINO
            Rs2.Update()
        End If

        ' A non-blank Text5(5) forces OptAcnt2 on, so the inner Not OptAcnt2.Checked test fails
        ' and this branch always ends in Dgd3Refresh.
        If Trim(Text5(5).Text) <> "" Then
            OptAcnt2.Checked = True
            If OptKind1.Checked Then   ' 類別式
                If Not OptAcnt2.Checked Then        ' 非第二帳戶
                    For I = 2 To 6
                        Text8(I).Visible = False
                        Text8(I + 5).Visible = False
                        Text8(I + 10).Visible = False
                        Text8(I + 15).Visible = False
                    Next

                    Label5(6).Visible = False
                    Label5(7).Visible = False
                    Label5(8).Visible = False
                    Label5(9).Visible = False
                    OdrAll()
                Else           ' 有第二帳戶
                    Dgd3Refresh()
                End If
            Else
                Dgd3Refresh()
            End If

        Else
            ' With Text5(5) blank, the form's current option buttons decide. OptKind1 with
            ' OptAcnt2 off hides the mark boxes and goes to OdrAll; every other combination shows
            ' the factory grid.
            If OptKind1.Checked Then   ' 類別式
                If Not OptAcnt2.Checked Then        ' 非第二帳戶
                    For I = 2 To 6
                        Text8(I).Visible = False
                        Text8(I + 5).Visible = False
                        Text8(I + 10).Visible = False
                        Text8(I + 15).Visible = False
                    Next

                    Label5(6).Visible = False
                    Label5(7).Visible = False
                    Label5(8).Visible = False
                    Label5(9).Visible = False
                    OdrAll()

                Else           ' 有第二帳戶
                    Dgd3Refresh()
                End If
            Else
                Dgd3Refresh()
            End If
        End If

    End Sub
    Sub OdAcntChk()


    End Sub
    ''' <summary>
    ''' Reloads Rs6 from TABLE1 ordered by CODE, stamps PPINO on every row for the "NTU" case, and
    ''' shows the grid.
    ''' </summary>
    Sub DGd3ReOPenRs6()

        ' When Rs6 is marked open, it is closed together with Conn6 and reopened through
        ' ReOpenRs6. Otherwise only the Source of the existing Rs6 is replaced.
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
            ReOpenRs6()
        End If

        Rs6.Source = "SELECT CODE,SNME,CHOS1,ODRNBR,DSCNT,DSCNTAMT,SCSTDLR,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE"
        Rs6.Open()
        ' An empty TABLE1 ends here with a message, and the grid is not rebuilt.
        If Rs6.RecordCount = 0 Then
            MsgBox("XXXXXXXXXXXX !")

        Else
            ' Each row is written and saved in turn as the cursor walks from the first row to EOF.
            If CaseType = "NTU" Then
                Rs6.MoveFirst()
                Do While Rs6.EOF = False
                    Rs6.Fields("ODRNBR").Value = PPINO
                    Rs6.Update()
                    Rs6.MoveNext()
                Loop
            End If

            ' Dgd3Refresh clears OneTwo again after ControlHide and the optional OpenRs6 have run,
            ' so "TWO" is only visible during those steps.
            ExpTableStru.OneTwo = "TWO"
            ExpTableStru.NowScr = 1
            Dgd3Refresh()
        End If


    End Sub
    Private Sub Cmd2_Click(ByVal Index As Integer)

    End Sub
    Sub RorL()

    End Sub
    ''' <summary>
    ''' Rebuilds the factory screen. It hides other controls, makes sure Rs6 is open for the click
    ''' handlers, puts CmdDo in a strip above the grid and binds DGd3 to a fresh copy of TABLE1.
    ''' </summary>
    Sub Dgd3Refresh()

        ControlHide()

        If RsOp6 = "N" Then
            OpenRs6()
        End If

        Top = 0
        Left = 0
        ' Height scales with ScrRate and width with ScrRate2. The grid takes 6000 of the 7200
        ' height units and starts 400 down, matching CmdDo's 400-unit height.
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        DGd3.Rows.Clear()

        DGd3.Visible = True

        DGd3.Top = Me.Top + ScrRate * 400
        DGd3.Left = Me.Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = (Me.Width - 20)
        DGd3.ScrollBars = ScrollBars.Both

        Text = "訂單工廠折扣附註修改"

        ExpTableStru.OneTwo = ""

        '     Command Button for Output 

        DGd3.Width = Me.Width
        CmdDo.Visible = True
        CmdDo.Top = Top + 0
        CmdDo.ForeColor = Color.Red
        CmdDo.Left = DGd3.Left
        CmdDo.Height = ScrRate * 400
        CmdDo.Width = DGd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 ! "


        ' GetData returns a DataTable filled through its own connection, so the double-click
        ' handler writes its change to Rs6 itself rather than relying on the grid.
        Try
            DGd3.AutoGenerateColumns = True

            ' 接收 bindingsource datasource
            ' 設成 data grid view 之 datasource

            bindingSource1.DataSource = GetData("SELECT CODE,CHOS1,SNME,ODRNBR,DSCNT,DSCNTAMT,RMK01,RMK02,RMK03,RMK04,RMK05,RMK06,RMK07,RMK08,RMK09,RMK10,RMK11,RMK12,RMK13,RMK14,RMK15,RMK16,RMK17,RMK18,RMK19,RMK20,RMK21,RMK22,RMK23,RMK24,RMK25,RMK26,RMK27,RMK28,RMK29,RMK30,NETAMT,SNME,PINUMBER,ODRDTE,DELDTE,ODRAMT,ADVAMT,ADVUSED,ADVREST,TARAMT,TSHAMT,PARAMT,PSHAMT,CHOS2 FROM TABLE1 ORDER BY CODE")
            DGd3.DataSource = bindingSource1

            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

            ' Headers are set by position and follow this SELECT's column order: CODE, CHOS1,
            ' SNME, ODRNBR, DSCNT, DSCNTAMT, then RMK01 to RMK30 in columns 6 to 35. The handlers
            ' read CODE from column 0 and CHOS1 from column 1, unlike Rs6's CODE,SNME,CHOS1 order.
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
    ''' Being Shared, this function can only reach shared or module-level members, which includes
    ''' Mdb6, PSWD and ExpTableStru.
    ''' </summary>
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable

        ' The order's factory file that OpenRs6 opens. Mdb6 ends with ";", which is what separates
        ' Data Source from the password key in the string built below.
        Mdb6 = NoMrpAcntDir & Trim(ExpTableStru.PINO) & ".MDB;"

        ' Connection string to use. 
        Dim strConnection As String
        ' For a PINO of " P001 ", Data Source becomes NoMrpAcntDir & "P001.MDB;".
        strConnection = "Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";"

        Dim data As System.Data.DataTable = New System.Data.DataTable()
        ' The invariant locale keeps the table's culture-dependent sorting and comparison
        ' independent of regional settings.
        data.Locale = CultureInfo.InvariantCulture
        ' JetFill receives the new table, the query and the connection string, and the table is
        ' returned after that call.
        JetFill(data, sqlCommand, strConnection)

        Return data


    End Function
    ''' <summary>
    ''' Only a click in column 0 acts: it positions Rs6 on that factory and opens the edit panel.
    ''' </summary>
    Private Sub DGd3_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd3.CellClick

        If DGd3.CurrentCell.ColumnIndex = 0 Then
            EE = DGd3(0, DGd3.CurrentRow.Index).Value
            Rs6.Requery()
            Rs6.Index = "CODE"
            Rs6.Seek(EE)
            If Not Rs6.EOF Then
                ' Nulls become "" or 0 by type, as in OdRcdChgA. Here each replaced field is saved
                ' at once, and a row with no nulls is not written.
                For k = 0 To Rs6.Fields.Count - 1
                    If IsDBNull(Rs6.Fields(k).Value) Then
                        If Rs6.Fields(k).Type = ADODB.DataTypeEnum.adVarChar Then
                            Rs6.Fields(k).Value = ""
                        Else
                            Rs6.Fields(k).Value = 0
                        End If
                        Rs6.Update()
                    End If
                Next
                ' Reached only on a seek hit, with Rs6 still on the clicked factory's row.
                PanTex3ConTrolAdd()
            End If
        End If

    End Sub
    ''' <summary>
    ''' A double-click in any column toggles the CHOS1 print mark of the current row's factory.
    ''' </summary>
    Private Sub DGd3_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DGd3.MouseDoubleClick

        EE = DGd3(0, DGd3.CurrentRow.Index).Value
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE)
        If Not Rs6.EOF Then
            For k = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(k).Value) Then
                    If Rs6.Fields(k).Type = ADODB.DataTypeEnum.adVarChar Then
                        Rs6.Fields(k).Value = ""
                    Else
                        Rs6.Fields(k).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next

            ' Because of Trim, a value of only spaces counts as unmarked: "" or " " becomes "*",
            ' and "*" becomes "". Column 1 is set along with Rs6 so the mark shows without
            ' reloading the grid.
            If Trim(Rs6.Fields("CHOS1").Value) = "" Then
                Rs6.Fields("CHOS1").Value = "*"
                DGd3(1, DGd3.CurrentRow.Index).Value = "*"
            Else
                Rs6.Fields("CHOS1").Value = ""
                DGd3(1, DGd3.CurrentRow.Index).Value = ""
            End If
            Rs6.Update()

        End If

        ' Repaints the grid so the changed mark is drawn.
        DGd3.Refresh()

    End Sub
End Class
