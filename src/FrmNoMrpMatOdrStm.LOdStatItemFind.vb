' Finds the order-status row to show for the number in ExpTableStru.MNBR, narrowed if the user
' typed a customer in TxtCstm or a country in TxtCnty, and then redraws the page through
' LOdStatuItemShow. HaveFind is set to "N" before OdStatuMNBRSeek runs and is read after it to
' decide whether any number matched. Once a key is held in StatuPageBeginItem, RsOdst is
' requeried, given IndexName as its index, sought to that key, and the rows that share the key are
' scanned. The chosen row's IndexField value and ITMREC become StatuPageBeginItem and
' StatuBeginRecNo, which set where the page starts. FindCstm and FindCnty record which filters
' matched and decide which warnings are shown.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When MNBR is blank after trimming, nothing happens, not even a redraw. Otherwise
    ''' LOdStatuItemShow runs at the end on every path.
    ''' </summary>
    Public Sub LOdStatItemFind()
        If Trim(ExpTableStru.MNBR) <> "" Then
            ' Reset before the seek so that a value left over from an earlier search cannot count
            ' as a hit; the found branch runs only if OdStatuMNBRSeek changes the flag.
            HaveFind = "N"
            OdStatuMNBRSeek()
            If HaveFind = "N" Then
                ' No match: the recordset is refreshed and its index restored, and the page start
                ' and record number keep their old values, so the redraw after the warning shows
                ' the same page.
                RsOdst.Requery()
                RsOdst.Index = IndexName
                StatuBeginRecNo = StatuBeginRecNo
                StatuPageBeginItem = StatuPageBeginItem
                '客訂內找到客戶及國家, 廠內庫存(原廠) 也找不到 
                MsgBox("所有 [原廠] [本廠] [本廠 2] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !!")
            Else
                ' If either filter box is filled, the filtered scans run; if both are blank, the
                ' final branch simply goes to the first row of the key.
                If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                    '廠內有滿足客戶/國家/編號
                    FindCstm = ""
                    FindCnty = ""
                    ' Under the OURNB2CNTY index, a failed customer-and-country match falls back
                    ' to matching the country alone; under any other index, it falls back to
                    ' matching the customer alone.
                    If IndexName = "OURNB2CNTY" Then
                        ' An ADO Seek needs the recordset's Index set, so the index is assigned
                        ' again after every Requery; adSeekFirstEQ lands on the first row whose
                        ' key equals StatuPageBeginItem.
                        RsOdst.Requery()
                        RsOdst.Index = IndexName
                        RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                        If RsOdst.EOF = False Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            ' Default position is the first row of the key; it is kept unless a
                            ' scan below finds a better row.
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                                ' Rows with the same key are next to each other in index order, so
                                ' the loop ends where the key changes or at end of file.
                                While RsOdst.EOF = False AndAlso RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCstm = "Y"
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsOdst.MoveNext()
                                End While
                                ' Example: key A100 has rows (customer X, country C1) and
                                ' (customer Y, country C2). Asking for customer Y in country C1
                                ' matches no row in the first scan, so the rescan stops on the
                                ' X/C1 row. FindCnty becomes "Y" and FindCstm stays blank, so only
                                ' the customer warning is shown.
                                If FindCnty <> "Y" Then
                                    '廠內有滿足客戶(國家不對)
                                    RsOdst.Requery()
                                    RsOdst.Index = IndexName
                                    ' The first scan has moved the cursor past the key, so the
                                    ' recordset is sought again to restart from the key's first
                                    ' row.
                                    RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                    While RsOdst.EOF = False AndAlso RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                        If Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                            '廠內有滿足國家(客戶不對)
                                            FindCnty = "Y"
                                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                            Exit While
                                        End If
                                        RsOdst.MoveNext()
                                    End While
                                End If
                            Else
                                ' With only one box filled under this index, only the country is
                                ' scanned. When just a customer is given, FindCstm stays blank and
                                ' the customer warning below is always shown.
                                If Trim(TxtCnty.Text) <> "" Then
                                    While RsOdst.EOF = False AndAlso RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                        If Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                            '廠內有滿足國家(客戶不對)
                                            FindCnty = "Y"
                                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                            Exit While
                                        End If
                                        RsOdst.MoveNext()
                                    End While
                                End If
                            End If
                            ' Each warning is tested separately, so a partial match in the
                            ' fallback scan shows only the warning for the filter that failed.
                            If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then MsgBox("此編號該國家沒有買過 !!!!")
                            If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then MsgBox("此國家此編號該客戶沒有買過 !!!!")
                        Else
                            ' Seek found no row for the key, so the previous page start and record
                            ' number stay as they were.
                            StatuPageBeginItem = StatuPageBeginItem
                            StatuBeginRecNo = StatuBeginRecNo
                        End If
                    Else
                        '訂單廠內排序
                        RsOdst.Requery()
                        ' Same steps as the OURNB2CNTY branch, but the fallback scan and the
                        ' one-box scan compare CSTM instead of COUNTRY.
                        RsOdst.Index = IndexName
                        RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                        If RsOdst.EOF = False Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                                While RsOdst.EOF = False AndAlso RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCstm = "Y"
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsOdst.MoveNext()
                                End While
                                ' Here a failed full match falls back on the customer, so a match
                                ' on customer alone still moves the page to that customer's row.
                                If FindCstm <> "Y" Then
                                    '廠內有滿足客戶(國家不對)
                                    RsOdst.Requery()
                                    RsOdst.Index = IndexName
                                    RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                    While RsOdst.EOF = False AndAlso RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                        If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                            '廠內有滿足客戶(國家不對)
                                            FindCstm = "Y"
                                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                            Exit While
                                        End If
                                        RsOdst.MoveNext()
                                    End While
                                End If
                            Else
                                ' Only the customer is scanned here. When just a country is given,
                                ' FindCnty stays blank and the country warning below is always
                                ' shown.
                                If Trim(TxtCstm.Text) <> "" Then
                                    While RsOdst.EOF = False AndAlso RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                        If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                            '廠內有滿足客戶(國家不對)
                                            FindCstm = "Y"
                                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                            Exit While
                                        End If
                                        RsOdst.MoveNext()
                                    End While
                                End If
                            End If
                            If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then MsgBox("此編號該客戶沒有買過 !!!!")
                            If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then MsgBox("此國家此編號該客戶沒有買過 !!!!")
                        Else
                            ' Seek found no row for the key, so the page start and record number
                            ' are left unchanged.
                            StatuPageBeginItem = StatuPageBeginItem
                            StatuBeginRecNo = StatuBeginRecNo
                        End If
                    End If
                Else
                    '客戶國家空白有滿足編號
                    RsOdst.Requery()
                    ' With both boxes blank, the page starts at the first row of the key found by
                    ' OdStatuMNBRSeek's search.
                    RsOdst.Index = IndexName
                    RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
            End If
            ' Redraws from the StatuPageBeginItem and StatuBeginRecNo set above, on both the found
            ' and the not-found paths.
            LOdStatuItemShow()
        End If
    End Sub
End Class
