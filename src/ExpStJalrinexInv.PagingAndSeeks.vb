' Moves a paged record view backward or forward and redraws it. It does this by repositioning
' ADODB recordsets with indexed Seek and then calling a display routine that works from the
' updated start key. The shared TxtR1Show value picks the recordset: Rs7 for CMBRCRD, Rs2 for
' ODQTRCD, and Rs1 for ODAM or QTAM, where PRTFORM further splits the INV and JALRINEX layouts.
' Position lives in shared state: PageBeginItem and PageEndItem, plus BeginRecNo and EndRecNo for
' JALRINEX; PageEndItem is read here but never assigned. SeekItemSub and RcrdItemSeek lay out the
' key-entry prompt, and LodQtItemSeek positions Rs1 on a typed key before showing detail.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the page start back by up to fifteen rows from the current start. For example,
    ''' starting at row 40 of Rs7, fifteen MovePrevious steps land on row 25, which becomes
    ''' PageBeginItem. Starting at row 5, the fifth step hits BOF, MoveNext returns to row 1, and
    ''' the page starts there.
    ''' </summary>
    Public Sub PageUpSub()
        If TxtR1Show = "CMBRCRD" Then
            ' adSeekFirstEQ puts the cursor on the first row whose key equals PageBeginItem on the
            ' index already set on Rs7, or at EOF when there is no such row.
            Rs7.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs7.MovePrevious()
                    If Rs7.BOF <> True Then
                        PageBeginItem = Rs7.Fields("PI01").Value
                        ' BTH01 is read from the same row as PI01, so the two start values always
                        ' describe one record.
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = DD + 1
                    Else
                        ' Stepping onto BOF leaves no current row, so MoveNext returns to the
                        ' first row before any field is read.
                        Rs7.MoveNext()
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' On a missing key the start is left as it was, and the view is still redrawn
                ' below from that start.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            CmbRcdShow()
        End If
        ' Runs the same fifteen-step walk on Rs2, tracking only PINUMBER.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF <> True Then
                DD = 1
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
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If PRTFORM = "INV" Then
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF <> True Then
                            ' ItmOrCsRec picks the column that names the page start, BRCN or
                            ' ITMREC. The BOF recovery makes the same choice, so both paths read
                            ' the same column.
                            If ItmOrCsRec = "BRCN" Then
                                PageBeginItem = Rs1.Fields("BRCN").Value
                            Else
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            End If
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            If ItmOrCsRec = "BRCN" Then
                                PageBeginItem = Rs1.Fields("BRCN").Value
                            Else
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            End If
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                LodrQtItemShowINV()
            End If
            If PRTFORM = "JALRINEX" Then
                ' Requery refreshes Rs1, and Index is set again before Seek because Seek searches
                ' on the index currently set.
                Rs1.Requery()
                Rs1.Index = IndexName
                ' Seek finds only the first row carrying the key. The loop below walks forward
                ' until ITMREC also equals BeginRecNo, so rows sharing a key are told apart by
                ' record number.
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    YBY1 = True
                    Do While YBY1
                        ' With PIQT equal to DOCA, FCTY selects the FCTY column. Otherwise
                        ' FCTYITMREC selects it. Any other ItmOrCsRec value uses ITMREC.
                        If PIQT = "DOCA" Then
                            If ItmOrCsRec = "FCTY" Then
                                IndexField = "FCTY"
                            Else
                                IndexField = "ITMREC"
                            End If
                        Else
                            If ItmOrCsRec = "FCTYITMREC" Then
                                IndexField = "FCTY"
                            Else
                                IndexField = "ITMREC"
                            End If
                        End If
                        ' Both key and record number match, so this is the row where the current
                        ' page starts, and the fifteen-step walk begins from it.
                        If Rs1.Fields(IndexField).Value = PageBeginItem And Rs1.Fields("ITMREC").Value = BeginRecNo Then
                            DD = 1
                            Do While DD <= 15
                                Rs1.MovePrevious()
                                If Rs1.BOF <> True Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                    DD = DD + 1
                                Else
                                    Rs1.MoveNext()
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                    DD = 16
                                    Exit Do
                                End If
                            Loop
                            ' The cursor now sits on the new first row, and BeginRecNo is taken
                            ' from that same row, which keeps it paired with PageBeginItem.
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                            YBY1 = False
                            Exit Do
                        ElseIf Rs1.Fields(IndexField).Value <> PageBeginItem Then
                            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                            DD = 1
                            Do While DD <= 15
                                Rs1.MovePrevious()
                                If Rs1.BOF <> True Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                    DD = DD + 1
                                Else
                                    Rs1.MoveNext()
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                    DD = 16
                                    Exit Do
                                End If
                            Loop
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                            YBY1 = False
                            Exit Do
                        Else
                            ' Same key but a different record number, so it steps to the next row
                            ' with that key.
                            Rs1.MoveNext()
                        End If
                    Loop
                Else
                    ' If the key is not found at all, the page restarts at the first row of Rs1.
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields(IndexField).Value
                    BeginRecNo = Rs1.Fields("ITMREC").Value
                End If
                LodrQtItemShowJALRINEX()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Makes PageEndItem the new page start when that key is still found in the active recordset,
    ''' otherwise keeps the old start, and then redraws.
    ''' </summary>
    Public Sub PageDownSub()
        If TxtR1Show = "CMBRCRD" Then
            Rs7.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            CmbRcdShow()
        End If
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If PRTFORM = "INV" Then
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                LodrQtItemShowINV()
            End If
            If PRTFORM = "JALRINEX" Then
                Rs1.Requery()
                Rs1.Index = IndexName
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    YBY = True
                    Do While YBY
                        ' Follows the same three cases as paging up: the exact end row, a key
                        ' passed without a record-number match, or another row with the same key
                        ' to skip.
                        If Rs1.Fields(IndexField).Value = PageEndItem And Rs1.Fields("ITMREC").Value = EndRecNo Then
                            ' MoveNext is a probe. If a row follows, MovePrevious returns to the
                            ' end row and it becomes the new start.
                            Rs1.MoveNext()
                            If Rs1.EOF <> True Then
                                Rs1.MovePrevious()
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                BeginRecNo = Rs1.Fields("ITMREC").Value
                            Else
                                ' Here the end row is the last record. From EOF, three steps back
                                ' reach the third row from the end. For example, with 40 rows the
                                ' cursor goes EOF, 40, 39, 38, and the page starts at row 38. With
                                ' fewer than three rows the steps stop at BOF and the page starts at
                                ' the first row.
                                Rs1.Move(-3)
                                If Rs1.BOF Then Rs1.MoveFirst()
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                BeginRecNo = Rs1.Fields("ITMREC").Value
                            End If
                            YBY = False
                            Exit Do
                        ElseIf Rs1.Fields(IndexField).Value <> PageEndItem Then
                            ' On a missed record number the page starts at the first row with the
                            ' end key and takes that row's ITMREC.
                            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        Else
                            Rs1.MoveNext()
                        End If
                    Loop
                Else
                    ' If the end key is not found, paging restarts at the first row.
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields(IndexField).Value
                    BeginRecNo = Rs1.Fields("ITMREC").Value
                End If
                LodrQtItemShowJALRINEX()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Routes a seek request by the active view. Record views get the prompt laid out by
    ''' RcrdItemSeek, while ODAM and QTAM views go to LodrQtItmrecSeek.
    ''' </summary>
    Public Sub SeekItemSub()
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            LodrQtItmrecSeek()
        End If
    End Sub
    ''' <summary>
    ''' Shows a prompt label and an entry box, with vertical positions scaled by ScrRate and
    ''' horizontal ones by ScrRate2, then focuses TxtNbr4. With ScrRate2 at 1, the label spans 0 to
    ''' 6500 and TxtNbr4 starts at 6500, so the box sits right after the label.
    ''' </summary>
    Public Sub RcrdItemSeek()
        If Para = "ADVISE" <> True Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個P/I號碼後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = ScrRate * 300
            TxtNbr4.Left = ScrRate2 * 6500
            TxtNbr4.Height = ScrRate * 300
            TxtNbr4.Width = ScrRate2 * 2000
            TxtNbr4.Text = ""
            TxtNbr4.MaxLength = 14
            TxtNbr4.Focus()
        Else
            ' With Rs2 indexed on PINUMBER, one key box of up to 14 characters is shown. Any other
            ' index gets two boxes: TxtNbr4 limited to 8 characters and TxtNbr5 limited to 10,
            ' with LblNbr2 between them.
            If Rs2.Index = "PINUMBER" Then
                LblNbr1.Visible = True
                LblNbr1.AutoSize = True
                LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
                LblNbr1.Top = ScrRate * 300
                LblNbr1.Left = ScrRate2 * 0
                LblNbr1.Height = ScrRate * 300
                LblNbr1.Width = ScrRate2 * 6500
                LblNbr1.Text = "請先輸入一個P/I號碼後, 按 ENTER 鍵 !  "
                TxtNbr4.Visible = True
                TxtNbr4.Top = ScrRate * 300
                TxtNbr4.Left = ScrRate2 * 6500
                TxtNbr4.Height = ScrRate * 300
                TxtNbr4.Width = ScrRate2 * 2000
                TxtNbr4.Text = ""
                TxtNbr4.MaxLength = 14
                TxtNbr4.Focus()
            Else
                LblNbr1.Visible = True
                LblNbr1.AutoSize = True
                LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
                LblNbr1.Top = ScrRate * 300
                LblNbr1.Left = ScrRate2 * 0
                LblNbr1.Height = ScrRate * 300
                LblNbr1.Width = ScrRate2 * 5500
                LblNbr1.Text = "請先輸入一個工廠代碼或加輸交貨日期[可更精確], 按 PAGEDOWN 鍵 !"
                TxtNbr4.Visible = True
                TxtNbr4.Top = ScrRate * 300
                ' At ScrRate2 of 1, the label covers 0 to 5500, TxtNbr4 covers 5500 to 6500,
                ' LblNbr2 starts at 6800, and TxtNbr5 covers 7800 to 9300.
                TxtNbr4.Left = ScrRate2 * 5500
                TxtNbr4.Height = ScrRate * 300
                TxtNbr4.Width = ScrRate2 * 1000
                TxtNbr4.Text = ""
                TxtNbr4.MaxLength = 8
                LblNbr2.Visible = True
                LblNbr2.AutoSize = True
                LblNbr2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
                LblNbr2.Top = ScrRate * 300
                LblNbr2.Left = ScrRate2 * 6800
                LblNbr2.Height = ScrRate * 300
                LblNbr2.Width = ScrRate2 * 1000
                LblNbr2.Text = "交貨日期-->"
                TxtNbr5.Visible = True
                TxtNbr5.Top = ScrRate * 300
                TxtNbr5.Left = ScrRate2 * 7800
                TxtNbr5.Height = ScrRate * 300
                TxtNbr5.Width = ScrRate2 * 1500
                TxtNbr5.Text = ""
                TxtNbr5.MaxLength = 10
                TxtNbr4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Positions Rs1 on the key typed into TxtNbr0 and shows detail only on a hit. A miss leaves
    ''' Rs1 at EOF and nothing more happens.
    ''' </summary>
    Public Sub LodQtItemSeek()
        If PRTFORM = "INV" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                Call InvDetail()
            End If
        End If
        If PRTFORM = "JALRINEX" Then
            ' BeginRecNo takes REC before the seek, so it changes even when no row matches.
            BeginRecNo = REC
            If ItmOrCsRec = "FCTYITMREC" Then
                Rs1.Requery()
                Rs1.Index = "FCTYITMREC"
                ' The FCTYITMREC and FCTY indexes take two-part keys, passed as an object array
                ' holding the typed value and REC. The ITMREC index below takes the typed value
                ' alone.
                Rs1.Seek(New Object() {TxtNbr0.Text, REC}, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF <> True Then
                    Call JalrinexDetail()
                End If
            Else
                If ItmOrCsRec = "FCTY" Then
                    Rs1.Requery()
                    Rs1.Index = "FCTY"
                    Rs1.Seek(New Object() {TxtNbr0.Text, REC}, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF <> True Then
                        Call JalrinexDetail()
                    End If
                Else
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
                    If Rs1.EOF <> True Then
                        Call JalrinexDetail()
                    End If
                End If
            End If
        End If
    End Sub
End Class
