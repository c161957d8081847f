' Shows one page of 15 order lines from Rs1 in the DGd1 grid, with ordered, shipped and unshipped
' quantities, two packing-list quantity pairs and the factory, and handles the previous-page,
' next-page and search buttons. The page is defined by shared key fields: PageBeginItem and
' PageEndItem hold ITMREC values, and under the FCTY index PageBeginItem holds a factory value
' with PageBgnRec/PageEndRec holding ITMREC. The button handlers only move these keys, using Rs1,
' or Rs2 keyed on PINUMBER, and then call a show method, which rebuilds the grid from
' PageBeginItem. BeginShow = "Y" makes the next show start at the first record.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports PELNEREX.ProSinMdl01


Partial Public Class ExpBackOdr
    Inherits Form

    Sub LodrShipQtyShowOLD()
        ControlHide()
        DGd1.Rows.Clear()
        CmdReturn0.Visible = True
        ' Vertical values are scaled by ScrRate and horizontal ones by ScrRate2, so a layout of
        ' 6000 units lands at 6000 × ScrRate pixels; the return button shares the bottom band with
        ' the labels.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        Dim J, JJ As Double
        '------------------------------------------------------------
        For JJJ As Integer = 0 To 2
            ' Controls are found by name, so LblExp0 to LblExp2 must exist under exactly these
            ' names; they stack 300 units apart at 6000, 6300 and 6600.
            Controls.Item("LblExp" & JJJ).Visible = True
            Controls.Item("LblExp" & JJJ).Top = ScrRate * 6000 + ScrRate * 300 * JJJ
            Controls.Item("LblExp" & JJJ).Left = ScrRate2 * 500
            Controls.Item("LblExp" & JJJ).Height = ScrRate * 300
            Controls.Item("LblExp" & JJJ).Width = ScrRate2 * 8500
        Next JJJ
        If Para = "ODCHK" Then
            ' Texts are set only when Para is "ODCHK", from totals TAMT, TCOST and TMEA computed
            ' elsewhere; the patterns give grouping and two decimals, so 1234567.5 shows as
            ' "1,234,567.50".
            LblExp0.Text = " 1. 目前未出貨金額   US$" & Format(TAMT, "##,###,##0.00") & "  成本: NT$ " & Format(TCOST, "###,###,##0.00")
            LblExp1.Text = " 1. 目前未出貨材積   " & Format(TMEA, "##,###,##0.00") & " CFT"
            LblExp2.Text = "3. 如要結束查詢資料, 請點右邊 [結束] 按紐, !!"
        End If
        '----------------------------------------------------------------------------------------

        For JJJ As Integer = 0 To 5
            ' Six buttons sit side by side with left = 1600 × JJJ and width 1600, so Cmd15 starts
            ' at 8000 and the row ends at 9600 units.
            Controls.Item("Cmd1" & JJJ).Visible = True
            Controls.Item("Cmd1" & JJJ).Top = ScrRate * 700
            Controls.Item("Cmd1" & JJJ).Left = ScrRate2 * 0 + ScrRate2 * JJJ * 1600
            Controls.Item("Cmd1" & JJJ).Height = ScrRate * 500
            Controls.Item("Cmd1" & JJJ).Width = ScrRate2 * 1600
        Next JJJ
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        ' Captions follow the active index: under FCTY, Cmd12 searches by factory and Cmd13 offers
        ' the serial order; under any other index it is the reverse.
        If Rs1.Index = "FCTY" Then
            Cmd12.Text = "工廠搜尋 "
            Cmd13.Text = "改序號順序"
        Else
            Cmd12.Text = "序號搜尋 "
            Cmd13.Text = "改工廠順序"
        End If
        Cmd14.Text = "印表"
        Cmd15.Text = "轉EXCEL"
        '------------------------------------------------------------------------------
        ShowColum = 10
        '----------------------------------------------------------------------------------------------
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid sits directly under the button row and spans the form width less 20 pixels.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' Seventeen columns match the seventeen Txt boxes captured for each row; only the first
        ' ten get headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header takes one sixteenth of the grid height, as each of the 15 rows does below, so
        ' header plus rows fill the grid.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "序號"
        DGd1.Columns(1).Name = "原廠編號"
        DGd1.Columns(2).Name = "訂貨量"
        DGd1.Columns(3).Name = "總出貨"
        DGd1.Columns(4).Name = "未出貨"
        DGd1.Columns(5).Name = "裝箱單 1"
        DGd1.Columns(6).Name = "數量 1"
        DGd1.Columns(7).Name = "裝箱單 2"
        DGd1.Columns(8).Name = "數量 2"
        DGd1.Columns(9).Name = "工廠"
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""
        '------------------------------------------------------------------------------
        CC = 1
        ' The first show starts at the first record and clears BeginShow; later calls start from
        ' the PageBeginItem left by Cmd10 or Cmd11, falling back to the first record when that key
        ' is no longer found.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, 1)
            If Rs1.EOF <> True Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If
        '------------------------------------------------------------------------------
        For J = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(J).Value) Then
                If Rs1.Fields(J).Type = 202 Then
                    Rs1.Fields(J).Value = ""
                Else
                    Rs1.Fields(J).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Requery reloads the recordset and drops the cursor position, so the index is set to
        ' ITMREC and the start key is sought again before any row is read.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(PageBeginItem, 1)
        ' When the seek finds nothing the cursor is past the end, and MovePrevious puts it on the
        ' last record so FieldValueAdd still has a current row.
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        '----------------------------------------------------------------------------
        Dim AAA() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each block advances one record; at the end of the recordset it steps back to the last
        ' record and calls FieldValueAdd with GG "0", and the cursor stays there for every
        ' remaining block because each MoveNext hits EOF again.
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AA() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AB() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AC() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AD() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AE() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AF() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AG() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AH() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AI() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AJ() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AK() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AL() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AM() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim AN() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF <> True Then
            GG = "1"
            FieldValueAdd()
            ' The ITMREC of the record behind the fifteenth row becomes PageEndItem, which Cmd11
            ' uses as the start of the next page.
            PageEndItem = Rs1.Fields("ITMREC").Value
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("ITMREC").Value
        End If
        ' The fifteen captured rows go into the grid in page order, AAA first.
        Dim BBB() As Object = {AAA, AA, AB, AC, AD, AE, AF, AG, AH, AI, AJ, AK, AL, AM, AN}
        Dim Work As String()
        For Each Work In BBB
            DGd1.Rows.Add(Work)
        Next
        ' Every row gets the same sixteenth of the grid height; with ScrRate 0.1 the grid is 405
        ' pixels and each row about 25.
        Dim row As DataGridViewRow = DGd1.Rows(0)
        row.Height = DGd1.Height / 16
        Dim rowW1 As DataGridViewRow = DGd1.Rows(1)
        rowW1.Height = DGd1.Height / 16
        Dim rowW2 As DataGridViewRow = DGd1.Rows(2)
        rowW2.Height = DGd1.Height / 16
        Dim rowW3 As DataGridViewRow = DGd1.Rows(3)
        rowW3.Height = DGd1.Height / 16
        Dim rowW4 As DataGridViewRow = DGd1.Rows(4)
        rowW4.Height = DGd1.Height / 16
        Dim rowW5 As DataGridViewRow = DGd1.Rows(5)
        rowW5.Height = DGd1.Height / 16
        Dim rowW6 As DataGridViewRow = DGd1.Rows(6)
        rowW6.Height = DGd1.Height / 16
        Dim rowW7 As DataGridViewRow = DGd1.Rows(7)
        rowW7.Height = DGd1.Height / 16
        Dim rowW8 As DataGridViewRow = DGd1.Rows(8)
        rowW8.Height = DGd1.Height / 16
        Dim rowW9 As DataGridViewRow = DGd1.Rows(9)
        rowW9.Height = DGd1.Height / 16
        Dim rowW10 As DataGridViewRow = DGd1.Rows(10)
        rowW10.Height = DGd1.Height / 16
        Dim rowW11 As DataGridViewRow = DGd1.Rows(11)
        rowW11.Height = DGd1.Height / 16
        Dim rowW12 As DataGridViewRow = DGd1.Rows(12)
        rowW12.Height = DGd1.Height / 16
        Dim rowW13 As DataGridViewRow = DGd1.Rows(13)
        rowW13.Height = DGd1.Height / 16
        Dim rowW14 As DataGridViewRow = DGd1.Rows(14)
        rowW14.Height = DGd1.Height / 16
        ' Columns are sized after the rows are added so widths fit the loaded content.
        DGd1.AutoResizeColumns()
        '----------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Previous page: moves the saved start key back up to 15 records and redraws.
    ''' </summary>
    Private Sub Cmd10_Click(sender As Object, e As EventArgs) Handles Cmd10.Click
        '-----------------------------------------------------------------------
        If TxtR1Show = "ODQTRCD" Then
            ' The ODQTRCD path uses Rs2, whose page key is PINUMBER, and redraws through
            ' PiQtRcdShow.
            Rs2.Seek(PageBeginItem, 1)
            If Rs2.EOF <> True Then
                DD = 1
                ' Up to 15 steps back, keeping the key of each record reached; at the beginning of
                ' the recordset it moves forward one and stops there. Starting at record 20 gives
                ' record 5; starting at record 3 gives record 1.
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF <> True Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' When the start key is not found the message is shown and the key is kept, so the
                ' same page is drawn again.
                MsgBox("Not FOUND, Not CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        '----------------------------------------------------------------------------
        If TxtR1Show = "ODCHK" Or Para = "VSODR" Then
            If Rs1.Index = "FCTY" Then
                ' Under FCTY the seek uses the composite key factory plus ITMREC, so both
                ' PageBeginItem and PageBgnRec must be set.
                Rs1.Seek({PageBeginItem, PageBgnRec}, 1)
            Else
                Rs1.Seek(PageBeginItem, 1)
            End If
            If Rs1.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        ' Under FCTY both parts of the key are saved from each record reached, so
                        ' the next seek can find that exact row.
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("Not FOUND, Not CHANGE !")
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            ' The redraw matches how the page was shown: VsOdrQtyShow for VSODR, this method for
            ' case type "NTU", otherwise LodrShipQtyShow.
            If Para = "VSODR" Then
                VsOdrQtyShow()
            Else

                If CaseType = "NTU" Then '-------------------2017/04/18
                    LodrShipQtyShowOLD()
                Else
                    LodrShipQtyShow()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Next page: the last key of the current page becomes the new start, so the last row of one
    ''' page is the first row of the next.
    ''' </summary>
    Private Sub Cmd11_Click(sender As Object, e As EventArgs) Handles Cmd11.Click
        '-----------------------------------------------------------------------
        If TxtR1Show = "ODQTRCD" Then
            ' If PageEndItem is not found in Rs2 the start key is left as it was and the same page
            ' is drawn again.
            Rs2.Seek(PageEndItem, 1)
            If Rs2.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        '-----------------------------------------------------------------------
        If TxtR1Show = "ODCHK" Or Para = "VSODR" Then
            If Rs1.Index = "FCTY" Then
                ' Under FCTY the end of the page is sought by factory plus PageEndRec, the ITMREC
                ' stored with it.
                Rs1.Seek({PageEndItem, PageEndRec}, 1)
            Else
                Rs1.Seek(PageEndItem, 1)
            End If
            ' Only a found end key moves the page; otherwise the keys stay and the current page is
            ' redrawn.
            If Rs1.EOF <> True Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageEndItem
                    PageBgnRec = PageEndRec
                Else
                    PageBeginItem = PageEndItem
                End If
            Else
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            If Para = "VSODR" Then
                VsOdrQtyShow()
            Else

                If CaseType = "NTU" Then '-------------------2017/04/18
                    LodrShipQtyShowOLD()
                Else
                    LodrShipQtyShow()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Search: dispatches on the same display mode as paging, to RcrdItemSeek for ODQTRCD and to
    ''' LodrQtItmrecSeek for ODCHK or VSODR.
    ''' </summary>
    Private Sub Cmd12_Click(sender As Object, e As EventArgs) Handles Cmd12.Click

        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "ODCHK" Or Para = "VSODR" Then
            LodrQtItmrecSeek()
        End If
    End Sub
End Class
