' Runs a user-maintenance form that works on ADO record sets and a Jet (Access) database.
' Dgd3Refresh lays out the form and binds the USERLIST table to the grid. The Cmd00–Cmd03 buttons
' store a mode code in Para2, and Cmd00 also opens the add-user entry rows through AddUser. A
' later click on a grid row reads that code to amend, set rights for or delete the clicked user.
' FieldValueAdd stands apart: it rebuilds the Txt0–Txt16 text boxes and fills or clears them from
' the current record of Rs1 or Rs2, picked by the table name in TxtR1Show.
Imports adodb
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption labels for the three add-user entry rows; AddUser places them and sets their text,
    ''' pairing Label20, Label21 and Label22 with Text70, Text71 and Text72.
    ''' </summary>
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label

    ''' <summary>
    ''' Loop index the EXCHANGE branch of FieldValueAdd uses to walk Rs1's fields by position.
    ''' </summary>
    Dim Lti As Double
    ''' <summary>
    ''' Table name that picks the branch of FieldValueAdd; a value matching none of the five names
    ''' leaves all seventeen boxes as new, empty text boxes.
    ''' </summary>
    Dim TxtR1Show As String
    ''' <summary>
    ''' Replaced by a new instance on each Dgd3Refresh, so the grid is rebound to a freshly queried
    ''' table.
    ''' </summary>
    Dim bindingSource1 As BindingSource

    ''' <summary>
    ''' Each call replaces Txt0 through Txt16 with new TextBox objects; the boxes are then filled
    ''' only when GG is "1" and explicitly cleared when it is "0".
    ''' </summary>
    Sub FieldValueAdd()

        Txt0 = New TextBox
        ' Font size scales with ScrRate2 and height with ScrRate; for example ScrRate2 = 1.5 gives
        ' an 18-point font.
        Txt0.Font = New Font("細明體", ScrRate2 * 12)
        Txt0.Height = ScrRate * 400

        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ScrRate2 * 12)
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ScrRate2 * 12)
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ScrRate2 * 12)
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ScrRate2 * 12)
        Txt4.Height = ScrRate * 400

        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ScrRate2 * 12)
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ScrRate2 * 12)
        Txt6.Height = ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ScrRate2 * 12)
        Txt7.Height = ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ScrRate2 * 12)
        Txt8.Height = ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ScrRate2 * 12)
        Txt9.Height = ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ScrRate2 * 12)
        Txt10.Height = ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ScrRate2 * 12)
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ScrRate2 * 12)
        Txt12.Height = ScrRate * 400

        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ScrRate2 * 12)
        Txt13.Height = ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ScrRate2 * 12)
        Txt14.Height = ScrRate * 400

        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ScrRate2 * 12)
        Txt15.Height = ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ScrRate2 * 12)
        Txt16.Height = ScrRate * 400
        '-----------ODQTRCD FILE--------------------------------
        If TxtR1Show = "ODQTRCD" Then
            ' ODQTRCD is the only branch that reads from Rs2; the USER, UNIT, EXCHANGE and
            ' FLDSNAME branches read Rs1.
            If GG = "1" Then
                ' PINUMBER and ODRNBR fall back to an empty string when the column holds DBNull.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else : Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else : Txt1.Text = ""
                End If
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                ' Txt15 and Txt16 have no ODQTRCD column to show and are blanked.
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        '------------OPERATOR LIST FILE------------------------------------- 
        If TxtR1Show = "USER" Then
            If GG = "1" Then
                ' Only the first three boxes get values, the same three columns Dgd3Refresh shows
                ' in the grid.
                Txt0.Text = Rs1.Fields("USERNAME").Value
                Txt1.Text = Rs1.Fields("PWD").Value
                Txt2.Text = Rs1.Fields("CLASS").Value
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        '------------UNIT LIST FILE-------------------------------------
        If TxtR1Show = "UNIT" Then
            If GG = "1" Then
                ' UNIT fills three boxes from Rs1's current record and blanks the rest.
                Txt0.Text = Rs1.Fields("UNIT").Value
                Txt1.Text = Rs1.Fields("CUNIT").Value
                Txt2.Text = Rs1.Fields("ITMREC").Value
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

        '-----------EXCHANGERATE FILE--------------------------------------- 
        If TxtR1Show = "EXCHANGE" Then

            If GG = "1" Then

                ' Before any value is read, each DBNull field in the current Rs1 record is
                ' replaced and written back, so the Trim and Text assignments below receive a
                ' string or a number.
                For Lti = 0 To Rs1.Fields.Count - 1 Step 1

                    If IsDBNull(Rs1.Fields(Lti).Value) = True Then
                        ' Type 202 is ADO's adVarWChar, a variable-length Unicode string, which
                        ' gets an empty string; any other type gets 0, so a null numeric RATE
                        ' becomes 0 in the table itself, not just on screen.
                        If Rs1.Fields(Lti).Type = 202 Then
                            Rs1.Fields(Lti).Value = ""
                        Else
                            Rs1.Fields(Lti).Value = 0
                        End If
                        ' Update runs once per null field, saving each replacement as soon as it
                        ' is made.
                        Rs1.Update()
                    End If

                Next

                Txt0.Text = Rs1.Fields("DLR").Value
                Txt1.Text = Rs1.Fields("RATE").Value
                Txt2.Text = Rs1.Fields("ITMREC").Value
                Txt3.Text = Rs1.Fields("SETDATE").Value
                Txt4.Text = Rs1.Fields("LOCDLR").Value
                ' A blank DLRTITLE is filled from the currency code: "US$" gives "U. S. DOLLARS"
                ' and "NT$" gives "N. T. DOLLARS"; any other code leaves Txt5 empty. Trim makes a
                ' title of only spaces count as blank.
                If Trim(Rs1.Fields("DLRTITLE").Value) = "" Then
                    If Trim(Rs1.Fields("DLR").Value) = "US$" Then
                        Txt5.Text = "U. S. DOLLARS"
                    End If
                    If Trim(Rs1.Fields("DLR").Value) = "NT$" Then
                        Txt5.Text = "N. T. DOLLARS"
                    End If
                Else
                    Txt5.Text = Rs1.Fields("DLRTITLE").Value
                End If
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

        '-----------FLDNAME FILE--------------------------------------- 
        If TxtR1Show = "FLDSNAME" Then

            If GG = "1" Then
                ' FLDSNAME fills four boxes in the order ITMREC, FLDNAME, CHTCHS, ENG.
                Txt0.Text = Rs1.Fields("ITMREC").Value
                Txt1.Text = Rs1.Fields("FLDNAME").Value
                Txt2.Text = Rs1.Fields("CHTCHS").Value
                Txt3.Text = Rs1.Fields("ENG").Value
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

    End Sub

    Private Sub Cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        ' Add mode stores "AD" and shows the entry rows at once; a later grid click in this mode
        ' matches no handled code and shows the reminder message.
        Para2 = "AD"
        AddUser()
    End Sub

    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        ' This mode button, like Cmd02 and Cmd03, only records a code; the work happens in
        ' DGd3_MouseClick when a user row is clicked.
        Para2 = "AM"
    End Sub

    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        Para2 = "SET"
    End Sub

    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        Para2 = "DL"
    End Sub

    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        ' CloseRsConn runs before Me.Close, and EXPALL is then shown in place of this form.
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Places the form at the origin, sizes the grid and help labels, then binds a fresh query of
    ''' USERLIST and renames the three column headers.
    ''' </summary>
    Sub Dgd3Refresh()

        Top = 0
        Left = 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600

        DGd3.Visible = True
        ' The grid starts 675 × ScrRate below the form top (400 + 275) and takes the left 3200 ×
        ' ScrRate2 of the 9600 × ScrRate2 form width.
        DGd3.Top = ScrRate * 400 + ScrRate * 275
        DGd3.Left = ScrRate2 * 0
        DGd3.Height = ScrRate * 6000
        DGd3.Width = ScrRate2 * 3200
        DGd3.ScrollBars = ScrollBars.Both

        ' The four help labels stack beside the grid in 300-unit rows; for example LblExp2 sits at
        ' DGd3.Top + 600 × ScrRate, 100 × ScrRate2 right of the grid's edge.
        For i2 As Integer = 0 To 3
            Controls("LblExp" & i2).Visible = True
            Controls("LblExp" & i2).Top = DGd3.Top + ScrRate * 300 * i2
            Controls("LblExp" & i2).Left = DGd3.Left + DGd3.Width + ScrRate2 * 100
            Controls("LblExp" & i2).Height = ScrRate * 300
            Controls("LblExp" & i2).Width = ScrRate2 * 6000
        Next

        ' The help text says 999 is the highest level, that only level-999 users may add, amend,
        ' delete and set rights so at least one must remain, and that a mode button must be
        ' pressed before a user in the list is clicked.
        LblExp0.Text = "1. 使用者的設定等級最高為 999 ! 只有 999 等級的使用者可以[新增][修改][刪除]"
        LblExp1.Text = "   及[設定權限] ! 所以至少要保留一個 999 等級的使用者 !"
        LblExp2.Text = "2. 如要修改,刪除,設定權限時, 請先點上面相關的按鈕後, 再點選左邊使用者名單中"
        LblExp3.Text = "   使用者就可執行相關作業 !!!"

        Text = "使用者設定"
        DGd3.Columns.Clear()
        bindingSource1 = New BindingSource

        ' Any failure while querying or binding shows a message and exits before the header
        ' captions are set.
        Try
            bindingSource1.DataSource = GetData("SELECT USERNAME,PWD,CLASS FROM USERLIST ORDER BY USERNAME")
            DGd3.DataSource = bindingSource1
            DGd3.RowHeadersVisible = False
            With Me.DGd3
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
                .BorderStyle = BorderStyle.Fixed3D
                .ColumnHeadersVisible = True
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            End With
        Catch ex As Exception
            MsgBox("WRONG")
            Exit Sub
        End Try

        ' Header captions depend on the column order of the SELECT: USERNAME, PWD, CLASS.
        DGd3.Columns(0).HeaderText = "使用者名稱"
        DGd3.Columns(1).HeaderText = "密    碼"
        DGd3.Columns(2).HeaderText = "設定等級"

        DGd3.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Builds a Jet 4.0 OLE DB connection string from the database path in DGd3dbsName, hands an
    ''' empty table and the query to JetFill, and returns that same table; being Shared, it touches
    ''' no form instance.
    ''' </summary>
    Private Shared Function GetData(ByVal sqlCommand As String) As DataTable         '使用 Microsoft JET OLE DB Provider (Access)
        Dim connectionString As String = "Provider=microsoft.jet.oledb.4.0; Data Source=" & DGd3dbsName & " Jet OLEDB:Database Password=<db-password>;"         ' Connect to the database.       
        Dim table As New DataTable()
        ' Invariant culture keeps the table's sorting and formatting independent of the machine's
        ' regional settings.
        table.Locale = System.Globalization.CultureInfo.InvariantCulture
        JetFill(table, sqlCommand, connectionString)
        Return table
    End Function

    Private Sub DGd3_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd3.MouseClick
        ' The clicked row's user name is copied before any mode is checked; the delete branch
        ' seeks by this value.
        Text70.Text = DGd3(0, DGd3.CurrentRow.Index).Value

        ' Amend also copies password and class into Text71 and Text72 before handing off to
        ' AmendUser.
        If Para2 = "AM" Then '修改
            Text71.Text = DGd3(1, DGd3.CurrentRow.Index).Value
            Text72.Text = DGd3(2, DGd3.CurrentRow.Index).Value
            AmendUser()
            Exit Sub
        End If

        If Para2 = "SET" Then '設定權限
            SetUserRightShow()
            Exit Sub
        End If

        If Para2 = "DL" Then '刪除
            ' Answering No cancels before any record is touched.
            If MsgBox("你確定要刪除這個使用者 !!!!", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            Dim dlt = True
            ' Requery refreshes Rs1 before the Seek on the USERNAME index; when no record matches,
            ' EOF is true and nothing is deleted or refreshed.
            Rs1.Requery()
            Rs1.Index = "USERNAME"
            Rs1.Seek(Text70.Text)
            If Rs1.EOF = False Then
                ' A level-999 user is refused deletion, which keeps at least one user able to
                ' manage the others; the grid is refreshed on both paths.
                If Rs1.Fields("CLASS").Value = 999 Then
                    MsgBox("設定等級 999 的使用者不能刪除, 只能修改使用者名稱及密碼 !!")
                    Dgd3Refresh()
                    Exit Sub
                Else
                    Rs1.Delete()
                    Rs1.Update()
                    Dgd3Refresh()
                    Exit Sub
                End If
            End If
            Exit Sub
        End If

        ' Reached when Para2 holds no handled mode, for example when it is empty or "AD".
        MsgBox("如果要修改, 設定, 刪除使用者的話, 請先點選上面的按鈕 !!")

    End Sub

    ''' <summary>
    ''' Switches the right side of the form from help text to three entry rows and puts the cursor
    ''' in the user-name box.
    ''' </summary>
    Sub AddUser()

        ' One loop does three jobs: it hides Cmd10 to Cmd112 (the names are "Cmd1" plus 0–12),
        ' hides LblExp0 to LblExp10, and for 0–2 lays out the label and text-box rows.
        For i2 As Integer = 0 To 12
            Controls("Cmd1" & i2).Visible = False
            If i2 <= 10 Then Controls("LblExp" & i2).Visible = False
            If i2 <= 2 Then

                Controls("Label2" & i2).Visible = True
                Controls("Label2" & i2).AutoSize = False
                ' Rows are 300 × ScrRate apart; for i2 = 1, Label21 sits at DGd3.Top + 300 ×
                ' ScrRate and Text71 starts 1500 × ScrRate2 to its right.
                Controls("Label2" & i2).Top = DGd3.Top + i2 * ScrRate * 300
                Controls("Label2" & i2).Left = DGd3.Left + DGd3.Width + ScrRate2 * 50
                Controls("Label2" & i2).Width = ScrRate2 * 1500
                Controls("Label2" & i2).Height = ScrRate * 300

                Controls("Text7" & i2).Visible = True
                Controls("Text7" & i2).Top = Controls("Label2" & i2).Top
                Controls("Text7" & i2).Left = Controls("Label2" & i2).Left + Controls("Label2" & i2).Width
                Controls("Text7" & i2).Height = ScrRate * 300
                Controls("Text7" & i2).Width = ScrRate2 * 2500
            End If
        Next

        Label20.Text = "請輸入使用者名稱  "
        Label21.Text = "請輸入使用者密碼  "
        ' The third caption marks the level field as optional.
        Label22.Text = "設定等級[可不用輸]"
        Text70.Focus()
    End Sub

End Class
