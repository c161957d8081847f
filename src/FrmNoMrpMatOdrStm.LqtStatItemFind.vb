' Finds the row where a status list should start by seeking the ADO recordset RsQtst on its
' current index, then optionally narrows to a row matching a customer and/or country before
' redisplaying. QtStatuMNBRSeek runs first and reports through the shared flag HaveFind. When it
' succeeds, the branches store the chosen key in StatuPageBeginItem and that row's ITMREC in
' StatuBeginRecNo before LQtStatuItemShow is called. FindCstm and FindCnty record which filters
' matched and decide which warning boxes appear.
Imports System.Data.OleDb
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form
    Public Sub LqtStatItemFind()
        ' A blank MNBR skips everything, including the final redisplay.
        If Trim(ExpTableStru.MNBR) <> "" Then
            ' HaveFind is cleared before the seek so that a value left from an earlier search
            ' cannot count as a hit.
            HaveFind = "N"
            QtStatuMNBRSeek()
            If HaveFind = "N" Then
                ' Requery discards the cursor position and index, so the index is set again before
                ' anything else uses the recordset.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                StatuBeginRecNo = StatuBeginRecNo
                StatuPageBeginItem = StatuPageBeginItem
                ' The start position is left as it was, and the user is told that no number of
                ' this series exists in any of the listed number groups.
                MsgBox("所有 [原廠] [本廠] [本廠 2] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !!")
            Else
                ' Filtering happens only if at least one of the customer or country boxes has
                ' non-blank trimmed text. Otherwise the plain seek at the end is used.
                If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                    ' Both flags are reset to blank here, so each filter is reported as missing
                    ' unless a scan below sets its flag to "Y".
                    FindCstm = ""
                    FindCnty = ""
                    ' Under the OURNB2CNTY index, the country takes priority: the fallback scan
                    ' looks for a country match. The other branch falls back to a customer match.
                    If IndexName = "OURNB2CNTY" Then
                        RsQtst.Requery()
                        RsQtst.Index = IndexName
                        ' Seek needs the index set just above. It lands on the first row whose key
                        ' equals StatuPageBeginItem, and EOF means there is no such row.
                        RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                        If RsQtst.EOF = False Then
                            ' The first row with the key becomes the default start, so a filter
                            ' that finds nothing still leaves a valid position.
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                                ' Scans only the run of rows sharing the current key and stops at
                                ' the first row matching both customer and country.
                                Do While Not RsQtst.EOF AndAlso RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCstm = "Y"
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit Do
                                    End If
                                    RsQtst.MoveNext()
                                Loop
                                If FindCnty <> "Y" Then
                                    ' The first scan moved the cursor past some rows of the run,
                                    ' so the recordset is requeried and re-seeked to scan the same
                                    ' run again from its start.
                                    RsQtst.Requery()
                                    RsQtst.Index = IndexName
                                    RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    ' Example: the key has rows (X, JP), (Y, US) and the boxes
                                    ' hold Z and US. The first scan finds no pair, so this scan
                                    ' stops on (Y, US): FindCnty becomes "Y", and FindCstm stays
                                    ' blank, so the customer warning shows.
                                    Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                        If Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                            FindCnty = "Y"
                                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                            Exit Do
                                        End If
                                        RsQtst.MoveNext()
                                    Loop
                                End If
                            ElseIf Trim(TxtCnty.Text) <> "" Then
                                ' Country only: the first row in the run with that country becomes
                                ' the start.
                                Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit Do
                                    End If
                                    RsQtst.MoveNext()
                                Loop
                            End If
                            ' A warning is shown for each filter that has text but no match. Both
                            ' can appear in turn.
                            If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                                MsgBox("此編號該國家沒有買過 !!!!")
                            End If
                            If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                                MsgBox("此國家此編號該客戶沒有買過 !!!!")
                            End If
                        Else
                            StatuPageBeginItem = StatuPageBeginItem
                            StatuBeginRecNo = StatuBeginRecNo
                        End If
                    Else
                        ' Mirrors the OURNB2CNTY branch, but the key column comes from IndexField
                        ' under whatever index is active.
                        RsQtst.Requery()
                        RsQtst.Index = IndexName
                        RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                        If RsQtst.EOF = False Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                                Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCstm = "Y"
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit Do
                                    End If
                                    RsQtst.MoveNext()
                                Loop
                                ' With no row matching both values, the second pass settles for
                                ' the first row in the run with the given customer.
                                If FindCstm <> "Y" Then
                                    RsQtst.Requery()
                                    RsQtst.Index = IndexName
                                    RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                        If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                            FindCstm = "Y"
                                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                            Exit Do
                                        End If
                                        RsQtst.MoveNext()
                                    Loop
                                End If
                            ElseIf Trim(TxtCstm.Text) <> "" Then
                                ' Customer only: the first row in the run with that customer
                                ' becomes the start.
                                Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit Do
                                    End If
                                    RsQtst.MoveNext()
                                Loop
                            End If
                            If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                                MsgBox("此編號該客戶沒有買過 !!!!")
                            End If
                            If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                                MsgBox("此國家此編號該客戶沒有買過 !!!!")
                            End If
                        Else
                            StatuPageBeginItem = StatuPageBeginItem
                            StatuBeginRecNo = StatuBeginRecNo
                        End If
                    End If
                Else
                    ' With no filters, the start is simply the first row whose key equals
                    ' StatuPageBeginItem.
                    RsQtst.Requery()
                    RsQtst.Index = IndexName
                    RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
            End If
            ' Runs for any non-blank MNBR, whether or not a match was found, so the list is always
            ' redrawn from the stored start values.
            LQtStatuItemShow()
        End If
    End Sub
End Class
