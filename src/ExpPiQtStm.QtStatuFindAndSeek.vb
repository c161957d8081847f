' Finds where a typed number first appears in the RsQtst recordset and then redraws the status
' page from that position. QtStatuMNBRSeek tries four indexes in turn. For each index it accepts
' an exact key match or a key that starts with the typed text. The first hit stores its IndexField
' value in StatuPageBeginItem and sets HaveFind. LqtStatItemFind then seeks that value under
' IndexName and, if a customer or country is typed, narrows the start to a matching row among
' those sharing the key, before calling LQtStatuItemShow.
Imports ADODB

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "N" by LqtStatItemFind before each search. QtStatuMNBRSeek only ever sets it to "Y",
    ''' and each of its later index stages runs only while it is still "N".
    ''' </summary>
    Dim HaveFind As String
    ''' <summary>
    ''' Becomes "Y" once a row under the found key matches the typed customer. It is cleared to ""
    ''' before each filtered scan, so a leftover "Y" cannot hide the warning.
    ''' </summary>
    Dim FindCstm As String
    ''' <summary>
    ''' Becomes "Y" only when customer and country match on the same row. A country typed without a
    ''' customer leaves it "", so the country warning always shows in that case.
    ''' </summary>
    Dim FindCnty As String
    Public Sub LqtStatItemFind()
        ' A blank number skips both the search and the redraw.
        If Trim(ExpTableStru.MNBR) <> "" Then
            ' Must be reset here because QtStatuMNBRSeek never writes "N" itself.
            HaveFind = "N"

            QtStatuMNBRSeek()

            If HaveFind = "N" Then

                ' QtStatuMNBRSeek leaves the recordset on one of its own indexes, so the display
                ' index IndexName is restored before showing.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                StatuBeginRecNo = StatuBeginRecNo
                StatuPageBeginItem = StatuPageBeginItem
                ' Warns that no number of any kind matches or starts with the input. The page
                ' position is left as it was and is still redrawn below.
                MsgBox("所有 [原廠] [公司] [工廠] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")


            Else

                ' With a customer or country filter, the key found by the seek is looked up again
                ' under IndexName, and the rows sharing that key are scanned for the filter.
                If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                    FindCstm = ""
                    FindCnty = ""
                    RsQtst.Requery()
                    RsQtst.Index = IndexName
                    RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                    If Not (RsQtst.EOF) Then
                        ' Defaults to the first row of the key, so the display has a start even if
                        ' no row matches the filter.
                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                        If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                            ' Walks the run of adjacent rows with equal IndexField values. It
                            ' stops at the first row matching both customer and country, or at the
                            ' end of the recordset.
                            Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                    FindCstm = "Y"
                                    FindCnty = "Y"
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    Exit Do
                                End If
                                RsQtst.MoveNext()
                                If RsQtst.EOF Then
                                    Exit Do
                                End If
                            Loop

                            ' Falls back to matching the customer alone. The recordset is
                            ' requeried and sought again because the first scan has already moved
                            ' past the run.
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
                                    If RsQtst.EOF Then
                                        Exit Do
                                    End If
                                Loop
                            End If

                        Else:
                            ' Customer-only scan. When only a country is typed, no scan runs and
                            ' the country warning below fires.
                            If Trim(TxtCstm.Text) <> "" Then


                                Do While RsQtst.Fields(IndexField).Value = StatuPageBeginItem
                                    If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                        Exit Do
                                    End If
                                    RsQtst.MoveNext()
                                    If RsQtst.EOF Then
                                        Exit Do
                                    End If
                                Loop

                            End If

                        End If

                        ' Example: customer "C1" is typed but no row under the key has CSTM "C1".
                        ' The display then starts at the key's first row, and this warning says
                        ' that row belongs to another customer.
                        If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                            MsgBox("此編號該客戶沒有買過 !!!! 調出來的是別個客戶或國家的資訊 !!!")
                        End If

                        If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                            MsgBox("此國家此編號該客戶沒有買過 !!!!  調出來的是別個客戶或國家的資訊 !!!")
                        End If

                    Else
                        ' Reached when the key is not found again under IndexName; the earlier
                        ' position is kept.
                        StatuPageBeginItem = StatuPageBeginItem
                        StatuBeginRecNo = StatuBeginRecNo
                    End If

                Else
                    ' With no filter, the first row for the key under IndexName becomes the page
                    ' start.
                    RsQtst.Requery()
                    RsQtst.Index = IndexName
                    RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value

                End If

            End If

            ' Redraws from StatuPageBeginItem and StatuBeginRecNo whether or not a match was
            ' found.
            LQtStatuItemShow()

        End If
        Exit Sub

    End Sub


    ''' <summary>
    ''' Tries the NBRDATE, OURNBRDATE, FCTYNBRCSTM and PINBRCSTM indexes in that order. Each one
    ''' matches the trimmed number exactly, or as the leading text of NBR, OURNBR, FCTYNBR or PINBR
    ''' respectively. The first success stops the remaining stages.
    ''' </summary>
    Public Sub QtStatuMNBRSeek()

        RsQtst.Requery()
        RsQtst.Index = "NBRDATE"
        ' An exact key match wins. When ADO Seek finds nothing it leaves the recordset at EOF,
        ' which drives the prefix fallbacks below.
        RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
        If Not (RsQtst.EOF) Then
            ' Records the hit's IndexField value, which the caller later seeks under IndexName.
            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
            HaveFind = "Y"
        Else
            ' Prefix match: seeking before-or-equal lands on the last key below the input, and
            ' MoveNext steps to the first key above it. Example: input "AB1" with keys "AB0" and
            ' "AB12" lands on "AB0" and moves to "AB12", whose first three characters "AB1" match.
            RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
            If Not (RsQtst.EOF) Then
                RsQtst.MoveNext()
                If Not (RsQtst.EOF) Then
                    If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' Reached when no key sorts at or below the input, so the first key at or above it
                ' is tested for the prefix instead.
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                If Not (RsQtst.EOF) Then
                    If Not (RsQtst.BOF) Then
                        If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If

            End If

        End If


        ' Runs only if the NBR stage failed. It requeries to reset the position before switching
        ' index.
        If HaveFind = "N" Then
            RsQtst.Requery()
            RsQtst.Index = "OURNBRDATE"
            RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not (RsQtst.EOF) Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not (RsQtst.EOF) Then
                    RsQtst.MoveNext()
                    If Not (RsQtst.EOF) Then
                        If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not (RsQtst.EOF) Then
                        If Not (RsQtst.BOF) Then
                            If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If

                End If

            End If

        End If


        ' Third stage, on FCTYNBR, reached only if both earlier stages failed.
        If HaveFind = "N" Then

            RsQtst.Requery()
            RsQtst.Index = "FCTYNBRCSTM"
            RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not (RsQtst.EOF) Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not (RsQtst.EOF) Then
                    RsQtst.MoveNext()
                    If Not (RsQtst.EOF) Then
                        If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not (RsQtst.EOF) Then
                        If Not (RsQtst.BOF) Then
                            If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If

                End If

            End If
        End If

        ' Last stage, on PINBR. If it also fails, HaveFind stays "N" and the caller shows the
        ' not-found message.
        If HaveFind = "N" Then

            RsQtst.Requery()
            RsQtst.Index = "PINBRCSTM"
            RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not (RsQtst.EOF) Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not (RsQtst.EOF) Then

                    RsQtst.MoveNext()
                    If Not (RsQtst.EOF) Then
                        If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not (RsQtst.EOF) Then

                        If Not (RsQtst.BOF) Then
                            If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        Else

                        End If

                    End If

                End If

            End If

        End If

    End Sub
End Class
