' Fills and pages the order-related edit boxes and grid of this form from ADO recordsets, with the
' mode string in TxtR1Show choosing which recordset and fields apply. FieldValueAdd builds
' seventeen edit boxes and, depending on GG, either loads them from the current row of Rs2, Rs1 or
' RsQtst or blanks them. The page buttons reposition a recordset with Seek, move the page-start
' key (PageBeginItem, plus PageBgnRec under the FCTY index), then clear DGd1 and call a display
' routine that redraws from that key. Cmd13 switches Rs1 between its FCTY and ITMREC indexes,
' which changes the shape of the seek key and the captions of the search and order buttons.
Imports ADODB
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second half of the composite key used while Rs1 is on the FCTY index: PageBgnRec holds an
    ''' ITMREC paired with PageBeginItem, and PageEndRec the ITMREC paired with PageEndItem; under
    ''' the ITMREC index neither is read.
    ''' </summary>
    Dim PageBgnRec, PageEndRec As Double
    '************** 動態設定 定點元件 **************************************
    Sub FieldValueAdd() ' 移出，由欄位設定後圈入在修改 !
        ' Font size and height scale with ScrRate2 and ScrRate; for example, ScrRate2 = 1.25 gives
        ' a 15-point font.
        Txt0 = New TextBox : Txt0.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt0.Height = CInt(ScrRate * 400)
        Txt1 = New TextBox : Txt1.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt1.Height = CInt(ScrRate * 400)
        Txt2 = New TextBox : Txt2.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt2.Height = CInt(ScrRate * 400)
        Txt3 = New TextBox : Txt3.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt3.Height = CInt(ScrRate * 400)
        Txt4 = New TextBox : Txt4.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt4.Height = CInt(ScrRate * 400)
        Txt5 = New TextBox : Txt5.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt5.Height = CInt(ScrRate * 400)
        Txt6 = New TextBox : Txt6.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt6.Height = CInt(ScrRate * 400)
        Txt7 = New TextBox : Txt7.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt7.Height = CInt(ScrRate * 400)
        Txt8 = New TextBox : Txt8.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt8.Height = CInt(ScrRate * 400)
        Txt9 = New TextBox : Txt9.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt9.Height = CInt(ScrRate * 400)
        Txt10 = New TextBox : Txt10.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt10.Height = CInt(ScrRate * 400)
        Txt11 = New TextBox : Txt11.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt11.Height = CInt(ScrRate * 400)
        Txt12 = New TextBox : Txt12.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt12.Height = CInt(ScrRate * 400)
        Txt13 = New TextBox : Txt13.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt13.Height = CInt(ScrRate * 400)
        Txt14 = New TextBox : Txt14.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt14.Height = CInt(ScrRate * 400)
        Txt15 = New TextBox : Txt15.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt15.Height = CInt(ScrRate * 400)
        Txt16 = New TextBox : Txt16.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12)) : Txt16.Height = CInt(ScrRate * 400)
        If TxtR1Show = "ODQTRCD" Then ' 主資料檔－訂單檔－訂單紀錄檔
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR go through the DBNull check; the remaining Rs2 fields
                ' are assigned as read, and Txt15 and Txt16 have no source in this mode.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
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
                Txt15.Text = ""
                Txt16.Text = ""
            End If
            ' GG "0" blanks every box whatever the GG "1" branch would have loaded.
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
        End If                   ' 主資料檔－訂單檔－訂單紀錄檔
        ' ODAM and QTAM share one field layout, read from Rs1.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then        ' 主資料檔－訂單檔－訂單庫存位置檔 or 主資料檔－報價檔－報價庫存位置檔 
            If GG = "1" Then
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                ' With CaseType "ST" the description comes from DESP1, and with any other case
                ' type from DES1; Txt9 then takes OPFT rather than a field, and Txt11 to Txt16
                ' stay empty.
                If CaseType = "ST" Then
                    Txt3.Text = Rs1.Fields("DESP1").Value
                Else
                    Txt3.Text = Rs1.Fields("DES1").Value
                End If
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("UNIT").Value
                Txt6.Text = Rs1.Fields("QUP").Value
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("PICST").Value
                Txt9.Text = OPFT
                Txt10.Text = Rs1.Fields("CST").Value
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
        End If ' 主資料檔－訂單檔－訂單庫存位置檔 or 主資料檔－報價檔－報價庫存位置檔 
        If TxtR1Show = "QTSTATU" Then     ' 主資料檔－訂單檔－訂單進度檔 
            If GG = "1" Then
                ' QTSTATU mode reads fourteen RsQtst fields into Txt0 to Txt13 without DBNull
                ' checks and leaves the last three boxes empty.
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value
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
        End If                   ' 主資料檔－訂單檔－訂單進度檔 
    End Sub
    ''' <summary>
    ''' Takes column 0 of the current row as the sheet number. Only when it is not blank does it
    ''' clear the grid and hand over to PiQtRcdSeek in ODQTRCD mode or MarkOdrChooseItem in ODITEM
    ''' mode; in any other mode the click does nothing.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' 主資料檔－訂單檔－訂單紀錄檔 or 主資料檔－訂單檔－訂單庫存位置檔 or 主資料檔－報價檔－報價庫存位置檔    
        If TxtR1Show = "ODQTRCD" Then ' 主資料檔－訂單檔－訂單紀錄檔
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value                ' GET SHEET NBR
            If Trim(TxtNbr0.Text) <> "" Then                                        ' 有輸入，顯示其內容
                DGd1.Rows.Clear()                                                   ' Empty DGd1
                Call PiQtRcdSeek()
            End If
        ElseIf TxtR1Show = "ODITEM" Then ' 主資料檔－訂單檔－訂單庫存位置檔 or 主資料檔－報價檔－報價庫存位置檔  
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value                ' GET SHEET NBR
            If Trim(TxtNbr0.Text) <> "" Then                                        ' 有輸入，顯示其內容
                DGd1.Rows.Clear()                                                   ' Empty DGd1
                Call MarkOdrChooseItem()
            End If
        End If         ' 主資料檔－訂單檔－訂單紀錄檔
    End Sub
#Region " Enter 進入資料第一筆 " '*****   DGd1 的 MOUSE CLICK ==>  CASE "ST"
    '     主資料檔－訂單檔－訂單紀錄檔    Private Sub DGd1_MouseClick 
    Sub RcrdItemSeek()
        ' The entry box's Left equals the label's Width (6500 scaled by ScrRate2), so the box sits
        ' right after the prompt on the same scaled Top.
        LblNbr1.Visible = True : LblNbr1.AutoSize = True : LblNbr1.Top = CInt(ScrRate * 300) : LblNbr1.Left = CInt(ScrRate2 * 0) : LblNbr1.Height = CInt(ScrRate * 300) : LblNbr1.Width = CInt(ScrRate2 * 6500)
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr4.Visible = True : TxtNbr4.Top = CInt(ScrRate * 300) : TxtNbr4.Left = CInt(ScrRate2 * 6500) : TxtNbr4.Height = CInt(ScrRate * 300) : TxtNbr4.Width = CInt(ScrRate2 * 2000)
        ' The box is emptied, capped at 14 characters and focused, so the order number can be
        ' typed straight in.
        TxtNbr4.Text = "" : TxtNbr4.MaxLength = 14 : TxtNbr4.Focus()                          ' 進入輸入第一筆油號 !
    End Sub
#End Region
    ''' <summary>
    ''' Previous page: moves the page-start key back by up to 15 records, then redraws from it.
    ''' </summary>
    Private Sub Cmd10_Click(sender As System.Object, e As System.EventArgs) Handles Cmd10.Click  ' 上頁
        If TxtR1Show = "ODQTRCD" Then ' 主資料檔－訂單檔－訂單紀錄檔
            ' Seek uses Rs2's current index, so PageBeginItem must hold a PINUMBER value; when ADO
            ' Seek finds no match the cursor is left at EOF, which is what the next test checks.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then   ' 有找到，size 設成預設值，倒顯，傳回 Size 和 status
                DD = 1
                ' Walks back at most 15 records, keeping each one's PINUMBER as the new start.
                ' Example: from a page starting at record 40, fifteen steps end on record 25. From
                ' record 10, nine steps reach record 1, the tenth hits BOF, MoveNext returns to
                ' record 1, and that record becomes the start.
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value : DD = DD + 1
                    Else
                        Rs2.MoveNext() : PageBeginItem = Rs2.Fields("PINUMBER").Value : DD = 16 : Exit Do
                    End If
                Loop
            Else  ' 沒有找到，不變更 
                ' With no match, a message is shown and the redraw below starts from the unchanged
                ' key.
                MsgBox("NOT FOUND, NOT CHANGE !") : PageBeginItem = PageBeginItem
            End If
            ' The grid is emptied before the redraw so that only the rows PiQtRcdShow produces
            ' remain.
            DGd1.Rows.Clear()                                                       ' Empty DGd1
            Call PiQtRcdShow()
        End If                                         ' 主資料檔－訂單檔－訂單紀錄檔
        If TxtR1Show = "ODITEM" Then                   ' 主資料檔－訂單檔－訂單庫存位置檔
            ' Under the FCTY index the seek key is the pair (FCTY, ITMREC), taken from
            ' PageBeginItem and PageBgnRec; under any other index PageBeginItem alone is matched.
            If Rs1.Index = "FCTY" Then
                Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            End If
            If Not Rs1.EOF Then   ' 有找到，size 設成預設值，倒顯，傳回 Size 和 status
                DD = 1
                ' Same 15-record backward walk as for Rs2, but under FCTY both halves of the key
                ' are tracked, so the next composite Seek lands on the exact row rather than the
                ' first row of that factory.
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value : PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value : PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = 16 : Exit Do
                    End If
                Loop
            Else  ' 沒有找到，不變更 
                MsgBox("NOT FOUND, NOT CHANGE !")
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem : PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            DGd1.Rows.Clear()                                                       ' Empty DGd1
            Call PiItemShow()
        End If                                       ' 主資料檔－訂單檔－訂單庫存位置檔
    End Sub
    ''' <summary>
    ''' Next page: if PageEndItem still matches a record, that key becomes the page start, so the
    ''' row it names is the first one shown after the redraw; otherwise the start is left as it was
    ''' and the same page is redrawn, with no message, unlike the previous-page button.
    ''' </summary>
    Private Sub Cmd11_Click(sender As System.Object, e As System.EventArgs) Handles Cmd11.Click  ' 下頁 
        If TxtR1Show = "ODQTRCD" Then ' 主資料檔－訂單檔－訂單紀錄檔
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then   ' 有資料，印出該筆，令其為 PageBeginItem 
                PageBeginItem = PageEndItem
            Else  ' 沒有資料，不變更
                PageBeginItem = PageBeginItem
            End If
            DGd1.Rows.Clear()                                                       ' Empty DGd1
            Call PiQtRcdShow()
        End If ' 主資料檔－訂單檔－訂單紀錄檔
        If TxtR1Show = "ODITEM" Then   ' 主資料檔－訂單檔－訂單庫存位置檔
            If Rs1.Index = "FCTY" Then
                ' The composite key is needed here too, because a factory value alone would match
                ' that factory's first row instead of the row named by PageEndRec.
                Rs1.Seek(New Object() {PageEndItem, PageEndRec}, SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            End If
            If Not Rs1.EOF Then   ' 有資料，印出該筆，令其為 PageBeginItem 
                If Rs1.Index = "FCTY" Then
                    ' Both halves are copied together, so PageBeginItem and PageBgnRec stay a
                    ' matching pair for the next Seek.
                    PageBeginItem = PageEndItem : PageBgnRec = PageEndRec
                Else
                    PageBeginItem = PageEndItem
                End If
            Else  ' 沒有資料，不變更
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem : PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            DGd1.Rows.Clear()                                                       ' Empty DGd1
            Call PiItemShow()
        End If   ' 主資料檔－訂單檔－訂單庫存位置檔
    End Sub
    ''' <summary>
    ''' Search button: in ODQTRCD mode it shows the order-number prompt through RcrdItemSeek, and in
    ''' ODITEM mode it calls LodrQtItmrecSeek.
    ''' </summary>
    Private Sub Cmd12_Click(sender As System.Object, e As System.EventArgs) Handles Cmd12.Click
        If TxtR1Show = "ODQTRCD" Then ' 主資料檔－訂單檔－訂單紀錄檔
            Call RcrdItemSeek()
        End If ' 主資料檔－訂單檔－訂單紀錄檔
        If TxtR1Show = "ODITEM" Then  ' 主資料檔－訂單檔－訂單庫存位置檔
            Call LodrQtItmrecSeek()
        End If   ' 主資料檔－訂單檔－訂單庫存位置檔
    End Sub
    ''' <summary>
    ''' Toggles Rs1 between the FCTY and ITMREC indexes; any index other than FCTY switches to FCTY.
    ''' The Cmd12 and Cmd14 captions and NowIndex follow the new index, and BeginShow is set to "Y"
    ''' before the grid is cleared and PiItemShow redraws.
    ''' </summary>
    Private Sub Cmd13_Click(sender As System.Object, e As System.EventArgs) Handles Cmd13.Click
        If TxtR1Show = "ODITEM" Then  ' 主資料檔－訂單檔－訂單庫存位置檔
            If Rs1.Index = "FCTY" Then
                Rs1.Index = "ITMREC" : Cmd12.Text = "序號搜尋 " : Cmd14.Text = "改工廠順序" : NowIndex = "ITMREC"
            Else
                Rs1.Index = "FCTY" : Cmd12.Text = "工廠搜尋 " : Cmd14.Text = "改序號順序" : NowIndex = "FCTY"
            End If
            BeginShow = "Y"
            DGd1.Rows.Clear()                                                       ' Empty DGd1
            Call PiItemShow()
        End If   ' 主資料檔－訂單檔－訂單庫存位置檔
    End Sub
End Class
