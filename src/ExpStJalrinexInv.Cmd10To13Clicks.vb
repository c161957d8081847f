' Handles four buttons on a form that pages through the ADO recordset Rs1, branching on
' ExpTableStru.PRTFORM ("INV", "JALRINEX" or "PKAM"). Cmd10 moves the page start back by up to 15
' records, Cmd11 moves it forward to the current page end, Cmd12 runs a seek routine, and Cmd13
' switches the sort index and relabels the buttons. The handlers share form-level state:
' PageBeginItem, PageEndItem, BeginRecNo, EndRecNo, ItmOrCsRec, IndexName and IndexField. Each
' handler changes that state and then calls the display routine for the current form type.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    '-- 找資料 對應 (開頭)
    '-- 找資料 對應 (結尾)
    Dim YBY As Object
    Dim YBY1 As Object

    Private Sub Cmd10_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Cmd10.Click

        ' Every handler in this file resets FcsRec to 1 before any branch runs.
        FcsRec = 1

        If ExpTableStru.PRTFORM = "INV" Then
            ' Seek puts Rs1 on the first record whose key under the current index equals
            ' PageBeginItem; EOF afterwards means the key is absent.
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                ' Walks back at most 15 records, one page step, and takes each record's key as the
                ' new page start. Example: starting at the 20th record, 15 steps leave
                ' PageBeginItem holding the 5th record's key; starting at the 4th, the 4th
                ' MovePrevious reaches BOF.
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        ' The key field follows the active ordering: BRCN when sorted by that
                        ' index, ITMREC otherwise.
                        If ItmOrCsRec = "BRCN" Then
                            PageBeginItem = Rs1.Fields("BRCN").Value
                        Else
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        DD = DD + 1
                    Else
                        ' At BOF the cursor sits before the first record, so MoveNext returns to
                        ' it and the page starts at the first record; DD = 16 ends the count.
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

        If ExpTableStru.PRTFORM = "JALRINEX" Then
            ' Requery refreshes the rows. The index is then reapplied so that Seek has an index to
            ' work on.
            Rs1.Requery()

            Rs1.Index = IndexName
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                YBY1 = True
                Do While YBY1
                    ' IndexField picks the key column for the active ordering: DOCA pairs with
                    ' FCTY, and other PIQT values pair with FCTYITMREC.
                    If ExpTableStru.PIQT = "DOCA" Then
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

                    ' The current record is the exact page start only when both the key and the
                    ' ITMREC number match, because several records can share one factory key.
                    ' Until that happens, the scan moves forward through records with the same
                    ' key.
                    If Not Rs1.EOF AndAlso (Rs1.Fields(IndexField).Value = PageBeginItem And _
                        Rs1.Fields("ITMREC").Value = BeginRecNo) Then

                        DD = 1

                        Do While DD <= 15

                            Rs1.MovePrevious()
                            If Not Rs1.BOF Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                DD = DD + 1
                            Else
                                Rs1.MoveNext()
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                        ' Both key and record number are read from where the walk stopped, so the
                        ' next display starts at that exact row.
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        BeginRecNo = Rs1.Fields("ITMREC").Value
                        YBY1 = False
                        Exit Do
                    ElseIf Rs1.EOF OrElse Rs1.Fields(IndexField).Value <> PageBeginItem Then
                        Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)

                        DD = 1

                        Do While DD <= 15

                            Rs1.MovePrevious()
                            If Not Rs1.BOF Then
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
                    End If
                    ' Steps to the next record while looking for the one whose ITMREC equals
                    ' BeginRecNo.
                    Rs1.MoveNext()
                Loop
            Else
                ' If the key is not found, the page restarts at the first record.
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            End If
            LodrQtItemShowJALRINEX()
        End If

        If ExpTableStru.PRTFORM = "PKAM" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PkItemChoose()
        End If
    End Sub
    Private Sub Cmd11_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles Cmd11.Click

        FcsRec = 1

        If ExpTableStru.PRTFORM = "INV" Then
            ' If PageEndItem exists under the current index, the next page starts at it, so the
            ' last row of this page becomes the first row of the next.
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            LodrQtItemShowINV()
        End If

        If ExpTableStru.PRTFORM = "JALRINEX" Then
            Rs1.Requery()

            Rs1.Index = IndexName
            ' The factory orderings are searched with a two-part key, factory then record number;
            ' the other orderings are searched with the single key.
            If IndexName = "FCTY" Or IndexName = "FCTYITMREC" Then
                Rs1.Seek(New Object() {PageEndItem, EndRecNo}, _
                    ADODB.SeekEnum.adSeekFirstEQ)
            Else
                Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            End If
            If Not Rs1.EOF Then
                YBY = True
                Do While YBY
                    ' Scans forward for the record that matches both PageEndItem and EndRecNo.
                    If Rs1.Fields(IndexField).Value = PageEndItem And _
                        Rs1.Fields("ITMREC").Value = EndRecNo Then
                        ' MoveNext followed by MovePrevious tests whether any row follows. If one
                        ' does, the page begins at the end row itself.
                        Rs1.MoveNext()
                        If Not Rs1.EOF Then
                            Rs1.MovePrevious()
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                        Else
                            ' When the end row is the last record, the cursor steps back three
                            ' positions instead, falling back to the first record if that passes
                            ' the start. This keeps earlier rows visible on the last page.
                            Rs1.Move(-3)
                            If Rs1.BOF Then Rs1.MoveFirst()
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                        End If
                        YBY = False
                        Exit Do
                    ElseIf Rs1.Fields(IndexField).Value <> PageEndItem Then
                        ' If the key changes before a match is found, the two-part key is sought
                        ' again and the page starts wherever that lands.
                        Rs1.Seek(New Object() {PageEndItem, EndRecNo}, _
                            ADODB.SeekEnum.adSeekFirstEQ)
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        BeginRecNo = Rs1.Fields("ITMREC").Value
                        YBY = False
                        Exit Do
                    End If
                    Rs1.MoveNext()
                Loop
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(IndexField).Value
                BeginRecNo = Rs1.Fields("ITMREC").Value
            End If
            LodrQtItemShowJALRINEX()
        End If

        If ExpTableStru.PRTFORM = "PKAM" Then
            ' PKAM pages forward the same way as INV, with the key read as ITMREC.
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PkItemChoose()
        End If
    End Sub

    Private Sub Cmd12_Click(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles Cmd12.Click

        FcsRec = 1
        If ExpTableStru.PRTFORM = "INV" Then
            ' All three form types use the same seek routine; only the PRTFORM check differs.
            LodrQtItmrecSeek()
        End If
        If ExpTableStru.PRTFORM = "JALRINEX" Then
            LodrQtItmrecSeek()
        End If
        If ExpTableStru.PRTFORM = "PKAM" Then
            LodrQtItmrecSeek()
        End If

    End Sub
    Private Sub Cmd13_Click(ByVal sender As System.Object, _
          ByVal e As System.EventArgs) Handles Cmd13.Click

        FcsRec = 1
        If ExpTableStru.PRTFORM = "INV" Then
            ' Switches between BRCN and ITMREC order. Rs1.Index and ItmOrCsRec change together
            ' because Cmd10 reads ItmOrCsRec to choose the key field. The captions are swapped to
            ' name the active search and the next toggle.
            If ItmOrCsRec = "BRCN" Then
                Rs1.Index = "ITMREC"
                ItmOrCsRec = "ITMREC"
                Cmd12.Text = "輸某一序號搜尋 F2 "
                Cmd13.Text = "換成索引順序"
            Else
                Rs1.Index = "BRCN"
                ItmOrCsRec = "BRCN"
                Cmd12.Text = "輸索引號搜尋 F2 "
                Cmd13.Text = "換成序號順序"
            End If
            ' BeginShow is set to "Y" before the listing is redrawn in the new order.
            BeginShow = "Y"
            LodrQtItemShowINV()
        End If

        If ExpTableStru.PRTFORM = "JALRINEX" Then
            ' For JALRINEX, IndexName is also set, since paging reapplies it to Rs1 after each Requery.
            If ExpTableStru.PIQT = "DOCA" Then
                ' DOCA switches between FCTY and ITMREC, and other PIQT values switch between
                ' FCTYITMREC and ITMREC, matching how Cmd10 chooses IndexField.
                If ItmOrCsRec = "FCTY" Then
                    Rs1.Index = "ITMREC"
                    ItmOrCsRec = "ITMREC"
                    IndexName = "ITMREC"
                    Cmd12.Text = "輸某一序號搜尋 F2 "
                    Cmd13.Text = "換成工廠代碼順序"
                Else
                    Rs1.Index = "FCTY"
                    ItmOrCsRec = "FCTY"
                    IndexName = "FCTY"
                    Cmd12.Text = "輸工廠代碼號搜尋 F2 "
                    Cmd13.Text = "換成序號順序"
                End If
            Else
                If ItmOrCsRec = "FCTYITMREC" Then
                    Rs1.Index = "ITMREC"
                    ItmOrCsRec = "ITMREC"
                    IndexName = "ITMREC"
                    Cmd12.Text = "輸某一序號搜尋 F2 "
                    Cmd13.Text = "換成工廠代碼順序"
                Else
                    Rs1.Index = "FCTYITMREC"
                    ItmOrCsRec = "FCTYITMREC"
                    IndexName = "FCTYITMREC"
                    Cmd12.Text = "輸工廠代碼號搜尋 F2 "
                    Cmd13.Text = "換成序號順序"
                End If
            End If
            BeginShow = "Y"
            ' The JALRINEX listing is redrawn from the new ordering once ItmOrCsRec, IndexName and
            ' the captions are set.
            LodrQtItemShowJALRINEX()
        End If

    End Sub

End Class
