' Finds an order-status record from the number typed into MNBR, optionally narrowed to a customer
' and country, and then shows the page that starts there. LOdStatItemFind is the entry point. It
' calls OdStatuMNBRSeek, which tries the NBRDATE, OURNBRDATE, FCTYNBRCSTM and PINBRCSTM indexes in
' that order and stops at the first exact or prefix match. The two methods share form-level state:
' HaveFind reports success, StatuPageBeginItem carries the IndexField value of the hit, and
' StatuBeginRecNo carries its ITMREC. LOdStatuItemShow reads that position afterwards. Each lookup
' calls Requery and switches RsOdst.Index, so the caller must switch back to IndexName before
' seeking on StatuPageBeginItem.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for a number search. It turns the match from OdStatuMNBRSeek into a display
    ''' position, then shows it with LOdStatuItemShow.
    ''' </summary>
    Public Sub LOdStatItemFind()
        ' With no history records there is nothing to seek. It clears StatuChkMark and refreshes
        ' the text fields through LodQtTextAdd before leaving.
        If TRecOdst = 0 Then
            MsgBox("目前沒有成交歷史記錄 !!")
            StatuChkMark = ""
            LodQtTextAdd()
            Exit Sub
        End If
        ' A blank MNBR does nothing, not even a redisplay.
        If Trim(MNBR) <> "" Then
            ' OdStatuMNBRSeek only ever sets HaveFind to "Y", so it must be reset here first.
            HaveFind = "N"
            Call OdStatuMNBRSeek()
            If HaveFind = "N" Then
                ' When nothing matched, the recordset is requeried and put back on the display
                ' index, and the previous position is kept.
                RsOdst.Requery()
                RsOdst.Index = IndexName
                StatuBeginRecNo = StatuBeginRecNo
                StatuPageBeginItem = StatuPageBeginItem
                MsgBox("所有 [原廠] [公司] [工廠] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")
            Else
                ' A customer or country filter means the hit must be refined among the rows
                ' sharing its IndexField value.
                If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                    FindCstm = ""
                    FindCnty = ""
                    RsOdst.Requery()
                    RsOdst.Index = IndexName
                    ' The seek is repeated under IndexName because OdStatuMNBRSeek left RsOdst on
                    ' a different index.
                    RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not RsOdst.EOF Then
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                        ' With both filters, the first pass looks for a row matching both CSTM and
                        ' COUNTRY within the same IndexField value. The scan stops when the value
                        ' changes or at EOF.
                        If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                            While RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                    FindCstm = "Y"
                                    FindCnty = "Y"
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                    Exit While
                                End If
                                RsOdst.MoveNext()
                                If RsOdst.EOF Then Exit While
                            End While
                            ' If no row matched both, a second pass from the first row of the
                            ' group accepts a CSTM-only match. FindCnty then stays unset, so the
                            ' country warning below still appears.
                            If FindCstm <> "Y" Then
                                RsOdst.Requery()
                                RsOdst.Index = IndexName
                                RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                While RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsOdst.MoveNext()
                                    If RsOdst.EOF Then Exit While
                                End While
                            End If
                        Else
                            ' With only a country entered, no scan runs. The first row of the
                            ' group is used, FindCnty stays "", and the country warning is shown.
                            If Trim(TxtCstm.Text) <> "" Then
                                While RsOdst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsOdst.MoveNext()
                                    If RsOdst.EOF Then Exit While
                                End While
                            End If
                        End If
                        ' These warnings tell the user that the displayed row belongs to a
                        ' different customer or country. The position chosen above is still shown.
                        If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                            MsgBox("此編號該客戶沒有買過 !!!! 調出來的是別個客戶或國家的資訊 !!!")
                        End If
                        If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                            MsgBox("此國家此編號該客戶沒有買過 !!!!  調出來的是別個客戶或國家的資訊 !!!")
                        End If
                    Else
                        StatuPageBeginItem = StatuPageBeginItem
                        StatuBeginRecNo = StatuBeginRecNo
                    End If
                Else
                    ' Without filters, the seek under the display index finds the first row for
                    ' the matched value and records its ITMREC.
                    RsOdst.Requery()
                    RsOdst.Index = IndexName
                    RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
            End If
            ' Shows the page from the StatuPageBeginItem and StatuBeginRecNo position set above.
            ' On a failed search, that is the unchanged previous position.
            LOdStatuItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Searches the four number indexes in turn, stopping as soon as HaveFind becomes "Y". Each
    ''' stage tries an exact seek first, then a prefix match.
    ''' </summary>
    Public Sub OdStatuMNBRSeek()
        RsOdst.Requery()
        RsOdst.Index = "NBRDATE"
        ' An exact key match on NBRDATE is taken at once.
        RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekFirstEQ)
        If Not RsOdst.EOF Then
            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
            HaveFind = "Y"
        Else
            ' adSeekBeforeEQ lands on the last key at or below MNBR, and MoveNext moves to the
            ' first key above it. For MNBR "AB1" with keys "AA9" and "AB12", the cursor goes from
            ' "AA9" to "AB12", whose first three characters equal "AB1", so it matches.
            RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
            If Not RsOdst.EOF Then
                RsOdst.MoveNext()
                If Not RsOdst.EOF Then
                    ' The prefix test compares the first Len(Trim(MNBR)) characters of NBR with
                    ' MNBR.
                    If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' When no key is at or below MNBR, adSeekAfterEQ goes to the first key at or above
                ' it. That row is then given the same prefix test.
                RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                If Not RsOdst.EOF Then
                    If Not RsOdst.BOF Then
                        If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If
        ' This repeats the exact-then-prefix search on the OURNBR column through the OURNBRDATE
        ' index. Only the before-then-next branch also records ITMREC.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "OURNBRDATE"
            RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' This is the same search on FCTYNBR through FCTYNBRCSTM. Here the exact-match branch
        ' records ITMREC.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "FCTYNBRCSTM"
            RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' This is the last stage, on PINBR through PINBRCSTM. Only the after-equal branch records
        ' ITMREC. If every stage fails, HaveFind stays "N" for the caller.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "PINBRCSTM"
            RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
