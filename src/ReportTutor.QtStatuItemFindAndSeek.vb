' Finds a quotation-status row from a typed number, optionally narrowed by customer and country,
' and moves the display to it. QtStatuMNBRSeek tries four indexes in turn (NBRDATE, OURNBRDATE,
' FCTYNBRCSTM, PINBRCSTM), each first by exact key and then by prefix. On a hit it stores the
' row's IndexField value in StatuPageBeginItem and sets HaveFind. LqtStatItemFind then seeks that
' value again on IndexName and, if a customer or country was typed, walks the rows sharing it to
' prefer a matching one. It records ITMREC in StatuBeginRecNo and calls LQtStatuItemShow. Each
' step switches the recordset index, so each one requeries and sets the index before seeking.
Imports ADODB
Imports Microsoft.VisualBasic
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HaveFind holds "N" or "Y". It is reset by LqtStatItemFind, and QtStatuMNBRSeek only ever
    ''' sets it to "Y". FindCstm and FindCnty are "Y" after a match in the customer or country walk,
    ''' otherwise empty.
    ''' </summary>
    Dim HaveFind As String, FindCstm As String, FindCnty As String
#Region "  LqtStatItemFind "
    ''' <summary>
    ''' Does nothing when the search number is blank. Otherwise it always ends by calling
    ''' LQtStatuItemShow, even when no number matched.
    ''' </summary>
    Sub LqtStatItemFind()
        If Trim(ExpTableStru.MNBR) <> "" Then
            ' Must be reset before each search, because QtStatuMNBRSeek never writes "N" and a "Y"
            ' from an earlier search would otherwise stay.
            HaveFind = "N"
            '-------------------------------------------------------
            Call QtStatuMNBRSeek()
            '-------------------------------------------------------
            If HaveFind = "N" Then
                ' The failed search leaves the recordset on one of the four search indexes. This
                ' puts it back on IndexName and keeps the current page position.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                'o 04/21/2014
                StatuBeginRecNo = StatuBeginRecNo
                StatuPageBeginItem = StatuPageBeginItem
                MsgBox("所有 [原廠] [公司] [工廠] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")
            Else
                ' At least one filter box is filled. The found item is narrowed to a row for that
                ' customer, that country, or both.
                If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                    FindCstm = ""
                    FindCnty = ""
                    RsQtst.Requery()
                    RsQtst.Index = IndexName
                    ' StatuPageBeginItem was read from IndexField while a search index was active.
                    ' Seeking it on IndexName puts the cursor on the first row with that value in
                    ' display order.
                    RsQtst.Seek(StatuPageBeginItem)
                    If Not RsQtst.EOF Then
                        StatuPageBeginItem = RsQtst(IndexField).Value
                        ' Sets the default position: the first row of the group. The walks below
                        ' overwrite it only on a match, so with no match the display starts at
                        ' this row.
                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                        ' With both boxes filled, an exact customer and country row is preferred.
                        ' Otherwise any row for the filled box is taken.
                        If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                            ' Walks only the rows whose IndexField equals the found value and
                            ' stops at the first row where both CSTM and COUNTRY match. For
                            ' example, if three rows share the value and only the second matches
                            ' both, the cursor stops there.
                            While Not RsQtst.EOF AndAlso RsQtst(IndexField).Value = StatuPageBeginItem
                                If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                    FindCstm = "Y"
                                    FindCnty = "Y"
                                    StatuPageBeginItem = RsQtst(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    Exit While
                                End If
                                RsQtst.MoveNext()
                            End While
                            ' No row matched both fields, so the walk is repeated from the start
                            ' of the group on the customer alone. FindCnty stays empty here, so
                            ' the country warning below still appears.
                            If FindCstm <> "Y" Then
                                RsQtst.Requery()
                                RsQtst.Index = IndexName
                                RsQtst.Seek(StatuPageBeginItem)
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                While Not RsQtst.EOF AndAlso RsQtst(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsQtst(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsQtst.MoveNext()
                                End While
                            End If
                        Else
                            ' Only one box is filled. The walk uses CSTM or COUNTRY alone, with
                            ' the same group limit and the same first-match rule.
                            If Trim(TxtCstm.Text) <> "" Then
                                While Not RsQtst.EOF AndAlso RsQtst(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsQtst(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsQtst.MoveNext()
                                End While
                            ElseIf Trim(TxtCnty.Text) <> "" Then
                                While Not RsQtst.EOF AndAlso RsQtst(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsQtst(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit While
                                    End If
                                    RsQtst.MoveNext()
                                End While
                            End If
                        End If
                        ' Warnings come after positioning, so the screen still shows the group's
                        ' first row, which belongs to some other customer or country.
                        If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                            MsgBox("此編號該客戶沒有買過 !!!! 調出來的是別個客戶或國家的資訊 !!!")
                        End If
                        If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                            MsgBox("此國家此編號該客戶沒有買過 !!!!  調出來的是別個客戶或國家的資訊 !!!")
                        End If
                    Else
                        '0 04/21/2014
                        StatuPageBeginItem = StatuPageBeginItem
                        StatuBeginRecNo = StatuBeginRecNo
                    End If
                Else
                    ' No filter was typed, so it only moves to the first row for the found value
                    ' under the display index.
                    RsQtst.Requery()
                    RsQtst.Index = IndexName
                    RsQtst.Seek(StatuPageBeginItem)
                    StatuPageBeginItem = RsQtst(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
            End If
            ' Runs after every path above, so the display is redrawn from whatever
            ' StatuPageBeginItem and StatuBeginRecNo now hold.
            Call LQtStatuItemShow()
        End If
    End Sub
#End Region
#Region "  QtStatuMNBRSeek "
    ''' <summary>
    ''' Each of the four blocks runs only while HaveFind is still "N", so the first index that
    ''' yields a match wins. All four use the trimmed ExpTableStru.MNBR.
    ''' </summary>
    Sub QtStatuMNBRSeek()
        RsQtst.Requery()
        ' Seek with no option asks for the first row equal to the key, so an exact number lands on
        ' its first row.
        RsQtst.Index = "NBRDATE"
        RsQtst.Seek(Trim(ExpTableStru.MNBR))
        If Not RsQtst.EOF Then
            StatuPageBeginItem = RsQtst(IndexField).Value
            HaveFind = "Y"
        Else
            ' BeforeEQ lands on the last key below the number. MoveNext then moves to the next
            ' key, and Mid checks whether it starts with the typed text. For example, typing "AB1"
            ' with keys "AA9" and "AB12" lands on "AA9", steps to "AB12", and matches because
            ' Mid("AB12",1,3) is "AB1".
            RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
            If Not RsQtst.EOF Then
                RsQtst.MoveNext()
                If Not RsQtst.EOF Then
                    If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                        StatuPageBeginItem = RsQtst(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' If nothing was found before the number, AfterEQ is tried and the cursor steps
                ' back one row. Reaching BOF returns the cursor to the first row.
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                ' AfterEQ lands on the first key above the number. Stepping back one row and then
                ' forward again at BOF leaves the cursor on the table's first row when nothing
                ' comes before.
                If Not RsQtst.EOF Then
                    RsQtst.MovePrevious()
                    If RsQtst.BOF Then RsQtst.MoveNext()
                    If Not RsQtst.BOF Then
                        If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If
        ' Second try: the same three-step search on OURNBRDATE, with the prefix compared against
        ' OURNBR.
        If HaveFind = "N" Then
            RsQtst.Requery()
            RsQtst.Index = "OURNBRDATE"
            RsQtst.Seek(Trim(ExpTableStru.MNBR))
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If RsQtst.BOF Then RsQtst.MoveNext()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Third try: the FCTYNBRCSTM index, matched against FCTYNBR. An exact hit here also sets
        ' StatuBeginRecNo from ITMREC.
        If HaveFind = "N" Then
            RsQtst.Requery()
            RsQtst.Index = "FCTYNBRCSTM"
            RsQtst.Seek(Trim(ExpTableStru.MNBR))
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst(IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If RsQtst.BOF Then RsQtst.MoveNext()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Last try: the PINBRCSTM index, matched against PINBR. If this also fails, HaveFind stays
        ' "N" and the caller shows the not-found message.
        If HaveFind = "N" Then
            RsQtst.Requery()
            RsQtst.Index = "PINBRCSTM"
            RsQtst.Seek(Trim(ExpTableStru.MNBR))
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If RsQtst.BOF Then RsQtst.MoveNext()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else
                        '==============================================================
                        '因為找來找去終於找到第一筆，大於此編號的
                        '後面是空的，配對出來的會在最後 ===================================
                        '==============================================================
                    End If
                End If
            End If
        End If
    End Sub
#End Region
End Class
