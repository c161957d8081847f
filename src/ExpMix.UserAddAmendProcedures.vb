' Runs the user-maintenance panel beside DGd3 and the per-module rights view. AmendUser shows
' three label and text-box rows for name, password and level. The Click and KeyDown handlers move
' focus among them through T1, which holds the index (0 to 2) of the box in use. PageDown adds or
' amends a record in rs1, chosen by Para2, and then redraws the list with Dgd3Refresh.
' SetUserRightShow seeks the typed user and lays out thirteen Cmd1 buttons; Cmd10 and Cmd11 then
' list fifteen R fields of that record, or page through records when Para is "SETUNIT" or
' "EXCHANGE".
Imports System.Data.OleDb
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides Cmd10 to Cmd112 and LblExp0 to LblExp10, then shows the three entry rows. Controls are
    ''' found by building their names, so "Cmd1" &amp; 12 gives "Cmd112".
    ''' </summary>
    Sub AmendUser()
        Dim I As Integer
        For I = 0 To 12
            Me.Controls("Cmd1" & I).Visible = False
            If I <= 10 Then
                Me.Controls("LblExp" & I).Visible = False
            End If
            If I <= 2 Then
                Me.Controls("Label2" & I).Visible = True
                Me.Controls("Label2" & I).AutoSize = False
                ' Each row is ScrRate * 300 tall and starts that far below the one before, so the
                ' rows stack with no gap; I = 2 puts Label22 at DGd3.Top + 600 * ScrRate.
                Me.Controls("Label2" & I).Top = DGd3.Top + I * ScrRate * 300
                Me.Controls("Label2" & I).Left = DGd3.Left + DGd3.Width + ScrRate2 * 50
                Me.Controls("Label2" & I).Width = ScrRate2 * 1500
                Me.Controls("Label2" & I).Height = ScrRate * 300
                Me.Controls("Text7" & I).Visible = True
                Me.Controls("Text7" & I).Top = Me.Controls("Label2" & I).Top
                ' The box starts at the label's right edge. The label is 1500 wide and the box
                ' 2500, both scaled by ScrRate2.
                Me.Controls("Text7" & I).Left = Me.Controls("Label2" & I).Left + Me.Controls("Label2" & I).Width
                Me.Controls("Text7" & I).Height = ScrRate * 300
                Me.Controls("Text7" & I).Width = ScrRate2 * 2500
            End If
        Next I
        Label20.Text = "請輸入使用者名稱  "
        Label21.Text = "請輸入使用者密碼  "
        ' The boxes are not cleared here, so the hint follows whatever Text72 holds at the call.
        ' "999" gets the warning, matching UserAmendProcedure, which leaves a stored level of 999
        ' unchanged.
        If Trim(Text72.Text) = "999" Then
            Label22.Text = "設定等級999不能改"
        Else
            Label22.Text = "設定等級[可不用輸]"
        End If
        ' T1 is changed only by the Click and KeyDown handlers below, not here.
        Text70.Focus()
    End Sub
    ''' <summary>
    ''' Each Click records which box is in use, so the shared KeyDown handler knows where to move
    ''' focus.
    ''' </summary>
    Private Sub Text70_Click(sender As Object, e As EventArgs) Handles Text70.Click
        T1 = 0
    End Sub

    Private Sub Text71_Click(sender As Object, e As EventArgs) Handles Text71.Click
        T1 = 1
    End Sub

    Private Sub Text72_Click(sender As Object, e As EventArgs) Handles Text72.Click
        T1 = 2
    End Sub

    ''' <summary>
    ''' One handler serves all three boxes. Enter and Down move to the next box and wrap from 2 back
    ''' to 0. Up moves back one box and stays on Text70 at the top. PageDown commits the entry.
    ''' </summary>
    Private Sub Text70_KeyDown(sender As Object, e As KeyEventArgs) Handles Text72.KeyDown, Text71.KeyDown, Text70.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If T1 < 2 Then
                ' In VB, + binds tighter than &, so T1 = 1 gives "Text7" & 2, which is "Text72".
                Me.Controls("Text7" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                If T1 = 2 Then
                    Text70.Focus()
                    T1 = 0
                End If
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 2 Then
                Me.Controls("Text7" & T1 + 1).Focus()
                T1 = T1 + 1
            Else
                If T1 = 2 Then
                    Text70.Focus()
                    T1 = 0
                End If
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                Me.Controls("Text7" & T1 - 1).Focus()
                T1 = T1 - 1
            Else
                ' At the top, Up refocuses Text70 and leaves T1 at 0, with no wrap to the last
                ' box.
                If T1 = 0 Then
                    Text70.Focus()
                    T1 = 0
                End If
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Para2 "AD" adds a user and "AM" amends one. Any other value makes PageDown do
            ' nothing.
            If Para2 = "AD" Then
                UserAddProcedure()
            Else
                If Para2 = "AM" Then
                    UserAmendProcedure()
                Else

                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs only when the trimmed name is not empty. After Requery, the name is sought on the
    ''' USERNAME index. If a record is found, nothing is written and only the list is redrawn. A new
    ''' record is first saved with every field blanked, then saved again with the name, password,
    ''' level and rights.
    ''' </summary>
    Sub UserAddProcedure()
        If Trim(Text70.Text) <> "" Then
            rs1.Requery()
            rs1.Index = "USERNAME"
            rs1.Seek(Trim(Text70.Text), ADODB.SeekEnum.adSeekFirstEQ)
            If rs1.EOF = True Then
                rs1.AddNew()
                Dim J, I As Double
                Dim tS, TS1 As Object
                ' Every field gets a value, so the new record has no nulls. adVarWChar fields get
                ' "" and all other types get 0.
                For K As Integer = 0 To rs1.Fields.Count - 1
                    If rs1.Fields(K).Type = ADODB.DataTypeEnum.adVarWChar Then
                        rs1.Fields(K).Value = ""
                    Else
                        rs1.Fields(K).Value = 0
                    End If
                Next
                rs1.Update()
                rs1.Fields("USERNAME").Value = Trim(Text70.Text)
                rs1.Fields("PWD").Value = Trim(Text71.Text)
                ' A level of "5" stores 5. Empty or non-numeric text such as "abc" stores 0.
                If IsNumeric(Text72.Text) Then
                    rs1.Fields("CLASS").Value = CDbl(Text72.Text)
                Else
                    rs1.Fields("CLASS").Value = 0
                End If
                ' Builds the rights field names as prefix plus I. The prefix is "R0" & J below 10
                ' and "R" & J from 10 up. J = 3, I = 7 gives "R037"; J = 0, I = 10 gives "R0010",
                ' which Cmd10_Click reads. The 13 × 15 = 195 fields all start as "Y".
                For J = 0 To 12
                    If J < 10 Then
                        tS = "R0" & J
                    Else
                        tS = "R" & J
                    End If
                    For I = 0 To 14
                        TS1 = tS & I
                        rs1.Fields(TS1).Value = "Y"
                    Next I
                Next J
                rs1.Update()
            Else
            End If
            Dgd3Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Finds the record by the name in Text70. The USERNAME written back therefore equals the key
    ''' that was sought, so an amend changes the password and level of that user. The entry rows and
    ''' help labels are hidden afterwards, whether or not the user was found.
    ''' </summary>
    Sub UserAmendProcedure()
        rs1.Requery()
        rs1.Index = "USERNAME"
        rs1.Seek(Trim(Text70.Text), ADODB.SeekEnum.adSeekFirstEQ)
        Dim I As Double
        If rs1.EOF = False Then
            For I = 0 To rs1.Fields.Count - 1
                If IsDBNull(rs1.Fields(I)) = True Then
                    If rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        rs1.Fields(I).Value = ""
                    Else
                        rs1.Fields(I).Value = 0
                    End If
                    rs1.Update()
                End If
            Next I
            rs1.Fields("USERNAME").Value = Trim(Text70.Text)
            rs1.Fields("PWD").Value = Trim(Text71.Text)
            ' A stored level of 999 is kept whatever Text72 holds. Otherwise numeric text is
            ' stored, and anything else becomes 0.
            If rs1.Fields("CLASS").Value = 999 Then
            ElseIf IsNumeric(Text72.Text) Then
                rs1.Fields("CLASS").Value = CDbl(Text72.Text)
            Else
                rs1.Fields("CLASS").Value = 0
            End If
            rs1.Update()
        End If
        For I = 0 To 10
            If I <= 2 Then
                Me.Controls("Label2" & I).Visible = False
                Me.Controls("Text7" & I).Visible = False
            End If
            If I <= 10 Then
                Me.Controls("LblExp" & I).Visible = False
            End If
        Next I

        Dgd3Refresh()
    End Sub
    ''' <summary>
    ''' Seeks the name in Text70 and leaves the cursor on that record, which Cmd10_Click and
    ''' Cmd11_Click read in SET mode. If the name is found, the entry rows are hidden and the
    ''' thirteen buttons are stacked in one column.
    ''' </summary>
    Sub SetUserRightShow()
        rs1.Requery()
        rs1.Index = "USERNAME"
        rs1.Seek(Trim(Text70.Text), ADODB.SeekEnum.adSeekLastEQ)
        If rs1.EOF = False Then
            Dim I As Integer
            For I = 0 To 12
                If I <= 2 Then
                    Me.Controls("Label2" & I).Visible = False
                    Me.Controls("Text7" & I).Visible = False
                End If
                If I <= 10 Then
                    Me.Controls("LblExp" & I).Visible = False
                End If
                Me.Controls("Cmd1" & I).Visible = True
                ' Buttons are 400 tall and spaced 400 apart from Me.Top + 1000, all scaled by
                ' ScrRate. I = 12 gives Me.Top + ScrRate * 5800.
                Me.Controls("Cmd1" & I).Top = Me.Top + ScrRate * 1000 + ScrRate * I * 400
                Me.Controls("Cmd1" & I).Left = DGd3.Left + DGd3.Width + ScrRate2 * 50
                Me.Controls("Cmd1" & I).Height = ScrRate * 400
                Me.Controls("Cmd1" & I).Width = ScrRate2 * 800
            Next I
            Cmd10.Text = "報價系統"
            Cmd11.Text = "官票系統"
            Cmd12.Text = "工廠系統"
            Cmd13.Text = "訂單系統"
            Cmd14.Text = "客戶系統"
            Cmd15.Text = "國家系統"
            Cmd16.Text = "總黨系統"
            Cmd17.Text = "船務系統(一)"
            Cmd18.Text = "船務系統(二)"
            Cmd19.Text = "收付系統"
            Cmd110.Text = "庫存系統"
            Cmd111.Text = "統計系統"
            Cmd112.Text = "系統設定"
        Else
        End If
    End Sub
    ''' <summary>
    ''' T2 = 0 marks the first module button. The three If blocks are independent and are selected
    ''' by Para and Para2.
    ''' </summary>
    Private Sub Cmd10_Click(sender As Object, e As EventArgs) Handles Cmd10.Click
        T2 = 0
        If Para = "SETUNIT" Then
            ' Moves one page back. The cursor seeks the current first item, then steps back up to
            ' 15 records, updating PageBeginItem each time. Starting at record 20 it ends at
            ' record 5. Starting at record 10, the tenth step hits BOF, and MoveNext lands on
            ' record 1.
            rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If rs1.EOF = False Then
                DD = 1
                Do While DD <= 15
                    rs1.MovePrevious()
                    If rs1.BOF = False Then
                        PageBeginItem = rs1.Fields("UNIT").Value
                        DD = DD + 1
                    Else
                        rs1.MoveNext()
                        PageBeginItem = rs1.Fields("UNIT").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' If the first item is missing, a message is shown and the page is redrawn
                ' unchanged.
                MsgBox("NOT FOUND, NOT CHANGE !", 0)
                PageBeginItem = PageBeginItem
            End If
            UnitShow()
        End If
        If Para = "EXCHANGE" Then
            rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If rs1.EOF = False Then
                DD = 1
                Do While DD <= 15
                    rs1.MovePrevious()
                    If rs1.BOF = False Then
                        ' The same paging as the SETUNIT block above, keyed on DLR instead of
                        ' UNIT.
                        PageBeginItem = rs1.Fields("DLR").Value
                        DD = DD + 1
                    Else
                        rs1.MoveNext()
                        PageBeginItem = rs1.Fields("DLR").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !", 0)
                PageBeginItem = PageBeginItem
            End If
            ExchangeShow()
        End If
        ' Lays out fifteen label and box pairs in a column to the right of Cmd10. The Text8 boxes
        ' are only 200 wide, enough for a single flag such as "Y".
        If Para2 = "SET" Then
            Dim I As Integer
            For I = 0 To 14
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).AutoSize = False
                Me.Controls("Label1" & I).Top = Cmd10.Top + ScrRate * I * 300
                Me.Controls("Label1" & I).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & I).Height = ScrRate * 300
                Me.Controls("Label1" & I).Width = ScrRate2 * 2000
                Me.Controls("Text8" & I).Visible = True
                Me.Controls("Text8" & I).Top = Me.Controls("Label1" & I).Top
                Me.Controls("Text8" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text8" & I).Height = ScrRate * 300
                Me.Controls("Text8" & I).Width = ScrRate2 * 200
            Next I
            Label10.Text = "*報價單資料添加"
            Label11.Text = "*報價單資料修改"
            Label12.Text = "*報價單資料刪項"
            Label13.Text = "*報價單資料插項"
            Label14.Text = "*報價單資料印表"
            Label15.Text = "*報價單轉 EXCEL"
            Label16.Text = "*客戶EXCEL表轉入報價單"
            Label17.Text = "*報價記錄查詢修改"
            Label18.Text = "*報價單重算單價"
            Label19.Text = "*報價單資料複製"
            Label110.Text = "*報價單轉官式發票"
            Label111.Text = "*報價單毛利分析"
            Label112.Text = "*印工廠詢價單"
            Label113.Text = ""
            Label114.Text = ""
            ' Shows R000 to R0014, the J = 0 group that UserAddProcedure creates, read from the
            ' record where the cursor stands.
            Text80.Text = rs1.Fields("R000").Value
            Text81.Text = rs1.Fields("R001").Value
            Text82.Text = rs1.Fields("R002").Value
            Text83.Text = rs1.Fields("R003").Value
            Text84.Text = rs1.Fields("R004").Value
            Text85.Text = rs1.Fields("R005").Value
            Text86.Text = rs1.Fields("R006").Value
            Text87.Text = rs1.Fields("R007").Value
            Text88.Text = rs1.Fields("R008").Value
            Text89.Text = rs1.Fields("R009").Value
            Text810.Text = rs1.Fields("R0010").Value
            Text811.Text = rs1.Fields("R0011").Value
            Text812.Text = rs1.Fields("R0012").Value
            Text813.Text = rs1.Fields("R0013").Value
            Text814.Text = rs1.Fields("R0014").Value
        End If
    End Sub

    ''' <summary>
    ''' T2 = 1 marks the second module button. For next-page, PageBeginItem jumps to PageEndItem
    ''' when that item exists. The last row of the old page therefore becomes the first row of the
    ''' new one.
    ''' </summary>
    Private Sub Cmd11_Click(sender As Object, e As EventArgs) Handles Cmd11.Click
        T2 = 1
        If Para = "SETUNIT" Then
            rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If rs1.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            UnitShow()
        End If
        If Para = "EXCHANGE" Then
            rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If rs1.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            ExchangeShow()
        End If
        If Para2 = "SET" Then
            Dim I As Integer
            For I = 0 To 14
                Me.Controls("Label1" & I).Visible = True
                Me.Controls("Label1" & I).AutoSize = False
                Me.Controls("Label1" & I).Top = Cmd10.Top + ScrRate * I * 300
                Me.Controls("Label1" & I).Left = Cmd10.Left + Cmd10.Width + ScrRate2 * 30
                Me.Controls("Label1" & I).Height = ScrRate * 300
                Me.Controls("Label1" & I).Width = ScrRate2 * 2000
                Me.Controls("Text8" & I).Visible = True
                Me.Controls("Text8" & I).Top = Me.Controls("Label1" & I).Top
                Me.Controls("Text8" & I).Left = Me.Controls("Label1" & I).Left + Me.Controls("Label1" & I).Width
                Me.Controls("Text8" & I).Height = ScrRate * 300
                Me.Controls("Text8" & I).Width = ScrRate2 * 200
            Next I
            Label10.Text = "*製作新的官式發票"
            Label11.Text = "*官式發票資料修改"
            Label12.Text = "*官式發票資料刪項"
            Label13.Text = "*官式發票資料插項"
            Label14.Text = "*官式發票資料印表"
            ' The label text depends on CaseType. "SAYO" and "RT" get the shorter wording, and
            ' Label110 is filled only for "RT".
            If CaseType = "SAYO" Or CaseType = "RT" Then
                Label15.Text = "客戶EXCEL轉成 P/I"
            Else
                Label15.Text = "客戶EXCEL表轉成 P/I"
            End If
            Label16.Text = ""
            Label17.Text = "*官票記錄查詢修改"
            Label18.Text = "*官式發票重算單價"
            Label19.Text = "*官式發票資料複製"
            If CaseType = "RT" Then
                Label110.Text = "*官式發票轉報價單"
            Else
                Label110.Text = ""
            End If
            Label111.Text = "*官式發票毛利分析"
            Label112.Text = "*印工廠詢價單"
            Label113.Text = ""
            Label114.Text = ""
            ' Shows R010 to R0114, the J = 1 group, read from the same current record.
            Text80.Text = rs1.Fields("R010").Value
            Text81.Text = rs1.Fields("R011").Value
            Text82.Text = rs1.Fields("R012").Value
            Text83.Text = rs1.Fields("R013").Value
            Text84.Text = rs1.Fields("R014").Value
            Text85.Text = rs1.Fields("R015").Value
            Text86.Text = rs1.Fields("R016").Value
            Text87.Text = rs1.Fields("R017").Value
            Text88.Text = rs1.Fields("R018").Value
            Text89.Text = rs1.Fields("R019").Value
            Text810.Text = rs1.Fields("R0110").Value
            Text811.Text = rs1.Fields("R0111").Value
            Text812.Text = rs1.Fields("R0112").Value
            Text813.Text = rs1.Fields("R0113").Value
            Text814.Text = rs1.Fields("R0114").Value
        End If
    End Sub

End Class
