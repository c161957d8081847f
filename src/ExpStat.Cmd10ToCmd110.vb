' Handles the paging, sorting, seek-prompt and Excel-export buttons of a statistics form. The form
' lists per-item rows from Rs3 when OptKind1 is checked and per-customer rows from Rs1 otherwise.
' Each sort button sets OperMode, requeries the chosen recordset, switches its Index and calls
' StatEachItemChkShow or StatCstmChkShow to redraw. The paging buttons then Seek on that same
' Index with the keys in PageBeginItem/PageBeginItem2 and PageEndItem/PageEndItem2, so paging
' relies on a sort button having set OperMode and Index first. Each export button briefly starts
' Excel to read its version into ExcelVer before calling the export routine.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the key of the first row of the page being shown: an NBR, TBUYAMT or TQTY value
    ''' depending on OperMode, kept as a string. For per-item rows in NBR order it pairs with
    ''' PageBeginItem2, the PINUMBER part of the two-column key.
    ''' </summary>
    Dim PageBeginItem As String
    ''' <summary>
    ''' Holds the key where the next page starts when Cmd11 is clicked. For per-item NBR paging it
    ''' pairs with PageEndItem2 to form the two-column key.
    ''' </summary>
    Dim PageEndItem As String
    ''' <summary>
    ''' Each sort button sets this to "Y" just before the first redraw in the new order.
    ''' </summary>
    Dim BeginShow As String
    Dim PageBeginItem2 As String
    Dim PageEndItem2 As String
    '==================================================================================================== ★
    Dim OperMode As String
    '==================================================================================================== ★

    Private Sub Cmd10_Click(sender As Object, e As System.EventArgs) Handles Cmd10.Click
        ' Moves the page start back by up to 15 rows in the current index order, then redraws.
        ' Seeking the current start key places the cursor, and each MovePrevious that stays off
        ' BOF takes that row's key as the new start. Example: a page starting at row 20 now starts
        ' at row 5. A page starting at row 4 steps to rows 3, 2 and 1, the fourth step hits BOF,
        ' and the start stays on row 1.
        If OptKind1.Checked = True Then
            If OperMode = "NBR" Then '原廠收訂單號+序號
                ' The per-item NBR order uses the two-column NBRPINO index, so Seek gets both
                ' parts of the key as an array; the AMT and QTY branches seek a single value.
                Rs3.Seek(New Object() {PageBeginItem, PageBeginItem2}, SeekEnum.adSeekFirstEQ)
                If Rs3.EOF = False Then
                    DD = 1
                    ' The loop runs at most 15 times; setting the counter to 16 together with Exit
                    ' Do ends it early at the top of the recordset.
                    Do While DD <= 15
                        Rs3.MovePrevious()
                        If Rs3.BOF = False Then
                            PageBeginItem = Rs3.Fields("NBR").Value
                            PageBeginItem2 = Rs3.Fields("PINUMBER").Value '商品序號
                            DD = DD + 1
                        Else
                            ' At BOF the cursor sits before the first row, where no field can be
                            ' read, so it steps forward again before the key is taken.
                            Rs3.MoveNext()
                            PageBeginItem = Rs3.Fields("NBR").Value
                            PageBeginItem2 = Rs3.Fields("PINUMBER").Value '商品序號
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    ' When no row matches the start key, the page start is left unchanged and the
                    ' current page is redrawn.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2 '商品序號
                End If
                StatEachItemChkShow()
            End If '=================================================================================================
            If OperMode = "AMT" Then '金額
                ' adSeekFirstEQ lands on the first row equal to the amount, so when several rows
                ' share an amount, the 15-row count starts from the first of them.
                Rs3.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs3.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs3.MovePrevious()
                        If Rs3.BOF = False Then
                            PageBeginItem = Rs3.Fields("TBUYAMT").Value
                            DD = DD + 1
                        Else
                            Rs3.MoveNext()
                            PageBeginItem = Rs3.Fields("TBUYAMT").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                StatEachItemChkShow()
            End If '=================================================================================================
            If OperMode = "QTY" Then '數量
                Rs3.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs3.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs3.MovePrevious()
                        If Rs3.BOF = False Then
                            PageBeginItem = Rs3.Fields("TQTY").Value
                            DD = DD + 1
                        Else
                            Rs3.MoveNext()
                            PageBeginItem = Rs3.Fields("TQTY").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                StatEachItemChkShow()
            End If
        Else '==================================================================================================== ★
            ' Per-customer rows in Rs1 go back by the same 15 rows, but the NBRCSTM index needs
            ' only a single NBR value for the key.
            If OperMode = "NBR" Then '客戶
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields("NBR").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("NBR").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                StatCstmChkShow()
            End If '=================================================================================================
            If OperMode = "AMT" Then
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields("TBUYAMT").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("TBUYAMT").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                StatCstmChkShow()
            End If '=================================================================================================
            If OperMode = "QTY" Then '數量
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields("TQTY").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("TQTY").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                StatCstmChkShow()
            End If
        End If
    End Sub


    Private Sub Cmd11_Click(sender As Object, e As System.EventArgs) Handles Cmd11.Click
    ' Advances to the next page by making the end key the new start key, but only if Seek finds it
    ' in the current index. Otherwise the start stays put and, unlike Cmd10, no message is shown.
    ' In the per-item list, every OperMode other than NBR takes the single-key seek.
    If OptKind1.Checked = True Then
         If OperMode = "NBR" Then
            Rs3.Seek(New Object() {PageEndItem, PageEndItem2}, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = False Then
                PageBeginItem = PageEndItem
                PageBeginItem2 = PageEndItem2 '商品序號
            Else
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2 '商品序號
            End If
        Else
            Rs3.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs3.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
        End If
        StatEachItemChkShow()
        Else '====================================================================================================
        ' The per-customer branch seeks a single key whatever OperMode is, matching the
        ' single-column indexes that Cmd14 to Cmd16 set on Rs1.
        Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            PageBeginItem = PageEndItem
        Else
            PageBeginItem = PageBeginItem
        End If
        StatCstmChkShow()
        End If
    End Sub

    Private Sub Cmd12_Click(sender As Object, e As System.EventArgs) Handles Cmd12.Click
        StatItemSeek()
    End Sub

    Private Sub Cmd13_Click(sender As Object, e As System.EventArgs) Handles Cmd13.Click

    End Sub


    Private Sub Cmd14_Click(sender As Object, e As System.EventArgs) Handles Cmd14.Click
    ' Switches to NBR order. Requery refreshes the rows, Index picks the order that Seek and the
    ' Move calls follow, and MoveFirst puts the cursor on the first row before the show routine
    ' runs. Per-item rows use NBRPINO, the two-column key that Cmd10 and Cmd11 seek with two
    ' values.
    If OptKind1.Checked = True Then
        OperMode = "NBR"
        Rs3.Requery()
        Rs3.Index = "NBRPINO"
        Rs3.MoveFirst()
        BeginShow = "Y"
        StatEachItemChkShow()
        Else '====================================================================================================
        OperMode = "NBR"
        Rs1.Requery()
        Rs1.Index = "NBRCSTM"
        Rs1.MoveFirst()
        BeginShow = "Y"
        StatCstmChkShow()
      End If
    End Sub

    Private Sub Cmd15_Click(sender As Object, e As System.EventArgs) Handles Cmd15.Click
     ' Follows the same steps as Cmd14 but orders by TBUYAMT, so the paging keys become amounts.
     If OptKind1.Checked = True Then
        OperMode = "AMT"
        Rs3.Requery()
        Rs3.Index = "TBUYAMT"
        Rs3.MoveFirst()
        BeginShow = "Y"
        StatEachItemChkShow()
        Else
        OperMode = "AMT"
        Rs1.Requery()
        Rs1.Index = "TBUYAMT"
        Rs1.MoveFirst()
        BeginShow = "Y"
        StatCstmChkShow()
      End If
  End Sub

    Private Sub Cmd16_Click(sender As Object, e As System.EventArgs) Handles Cmd16.Click
      ' Follows the same steps as Cmd14 but orders by TQTY, so the paging keys become quantities.
      If OptKind1.Checked = True Then
        OperMode = "QTY"
        Rs3.Requery()
        Rs3.Index = "TQTY"
        Rs3.MoveFirst()
        BeginShow = "Y"
        StatEachItemChkShow()
        Else
        OperMode = "QTY"
        Rs1.Requery()
        Rs1.Index = "TQTY"
        Rs1.MoveFirst()
        BeginShow = "Y"
        StatCstmChkShow()
      End If
    End Sub

    Private Sub Cmd17_Click(sender As Object, e As System.EventArgs) Handles Cmd17.Click

    End Sub

    ''' <summary>
    ''' Detail export runs only for case types RT and VELNETRO; any other case type does nothing.
    ''' </summary>
    Private Sub Cmd18_Click(sender As Object, e As System.EventArgs) Handles Cmd18.Click
        ' Excel is started only to read its Version into ExcelVer and is quit at once, so ExcelVer
        ' is set before the export routine runs.
        If CaseType = "RT" Then
            oXL = New Excel.Application
            ExcelVer = oXL.Version
            oXL.Quit()
            oXL = Nothing
            StatEachItemDetailToExcel()
        End If
        If CaseType = "VELNETRO" Then
            oXL = New Excel.Application
            ExcelVer = oXL.Version
            oXL.Quit()
            oXL = Nothing
            StatItemToExcelVelnetro()
        End If
    End Sub

    Private Sub Cmd19_Click(sender As Object, e As System.EventArgs) Handles Cmd19.Click
    ' Reads the Excel version the same way as Cmd18, then exports the per-item list when OptKind1
    ' is checked and the per-customer list otherwise. Unlike Cmd18, this runs for any CaseType.
    oXL = New Excel.Application
    ExcelVer = oXL.Version
    oXL.Quit()
    oXL = Nothing
    If OptKind1.Checked = True Then
        StatEachItemToExcel()
    Else
        StatItemToExcel()
    End If
    End Sub


    Private Sub Cmd110_Click(sender As Object, e As System.EventArgs) Handles Cmd110.Click

    End Sub


    Sub StatItemSeek()
        ' Hides LblExp5 and puts the prompt label on the left with the input box to its right on
        ' the same row. Top and Height are scaled by ScrRate, Left and Width by ScrRate2. Example:
        ' with both rates at 1, the label spans 0 to 6500 and the box starts at 6500 and is 2000
        ' wide.
        LblExp5.Visible = False
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' The prompt text follows OperMode: amount for AMT, quantity for QTY, and the original
        ' part number for NBR or any other value, including an unset OperMode.
        If OperMode = "AMT" Then
            LblNbr1.Text = "請輸入某一金額後, 按 ENTER 鍵 !  "
        Else
            If OperMode = "QTY" Then
                LblNbr1.Text = "請輸入某一數量後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入原廠編號後, 按 ENTER 鍵 !  "
            End If
        End If
        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 300
        TxtNbr0.Left = ScrRate2 * 6500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = ""
        ' NBR keys may be up to 22 characters long; amounts, quantities and any other mode allow
        ' 12.
        If OperMode = "NBR" Then
            TxtNbr0.MaxLength = 22
        Else
            TxtNbr0.MaxLength = 12
        End If
        ' Focus moves to the box, so the ENTER that the label asks for is typed there.
        TxtNbr0.Focus()
    End Sub

End Class
