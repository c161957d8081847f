' Finds a quotation status record from the number in ExpTableStru.MNBR and moves the status page
' to it. LqtStatItemFind calls QtStatuMNBRSeek, which tries four index and field pairs in turn:
' NBRDATE/NBR, OURNBRDATE/OURNBR, FCTYNBRCSTM/FCTYNBR and PINBRCSTM/PINBR. Each accepts an exact
' match or a key that starts with the typed text. The found row's IndexField value then drives a
' second scan on IndexName, which can be narrowed by the customer in TxtCstm and the country in
' TxtCnty. Results travel through StatuPageBeginItem and StatuBeginRecNo, and LQtStatuItemShow is
' called last to display them.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Y/N flags shared by the two methods. HaveFind is reset to N by LqtStatItemFind and set to Y
    ''' by QtStatuMNBRSeek on a hit, while FindCstm and FindCnty record whether the customer or
    ''' country filter matched.
    ''' </summary>
    Dim HaveFind As String, FindCstm As String, FindCnty As String

    Sub LqtStatItemFind()

        ' A blank number leaves nothing to search for, so the page is neither moved nor redrawn.
        If Trim(ExpTableStru.MNBR) = "" Then Exit Sub
        ' Must be reset before the seek, because QtStatuMNBRSeek only ever sets it to Y.
        HaveFind = "N"

        Call QtStatuMNBRSeek()
        If HaveFind = "N" Then

            ' When nothing matched, the recordset is reopened on the page's usual index and the
            ' previous position values are kept for display.
            RsQtst.Requery()
            RsQtst.Index = IndexName
            StatuBeginRecNo = StatuBeginRecNo
            StatuPageBeginItem = StatuPageBeginItem

            MsgBox("所有 [原廠] [公司] [工廠] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")

        Else

            ' With a customer or country filter, the search repositions within all rows that share
            ' the found IndexField value; without either, the Else branch below takes that group's
            ' first row.
            If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                FindCstm = ""
                FindCnty = ""
                ' Requery drops the cursor and index left by QtStatuMNBRSeek, so the page index is
                ' restored before seeking the found value.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageBeginItem)
                If Not RsQtst.EOF Then
                    ' These first-row values stay displayed if no row in the group passes the
                    ' filter.
                    StatuPageBeginItem = RsQtst(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value

                    If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                        ' Not (a <> b) keeps the loop inside the run of rows whose IndexField
                        ' equals the found value. StatuPageBeginItem is only ever reassigned that
                        ' same value, so the bound never moves.
                        Do While Not RsQtst.EOF AndAlso Not (RsQtst(IndexField).Value <> StatuPageBeginItem)
                            If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                FindCstm = "Y"
                                FindCnty = "Y"
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                Exit Do
                            End If
                            RsQtst.MoveNext()
                        Loop

                        ' When no row matches both, the same group is rescanned from its start for
                        ' the customer alone, ignoring the country.
                        If FindCstm <> "Y" Then
                            RsQtst.Requery()
                            RsQtst.Index = IndexName
                            RsQtst.Seek(StatuPageBeginItem)
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            Do While Not RsQtst.EOF AndAlso Not (RsQtst(IndexField).Value <> StatuPageBeginItem)
                                If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                    FindCstm = "Y"
                                    StatuPageBeginItem = RsQtst(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    Exit Do
                                End If
                                RsQtst.MoveNext()
                            Loop

                        End If

                    Else

                        ' With only a country entered, the scan stops at the first row of that
                        ' country under the matched number.
                        If Trim(TxtCstm.Text) <> "" Then
                            ' Customer only: stops at the first row in the group whose trimmed
                            ' CSTM equals the entered customer.
                            Do While Not RsQtst.EOF AndAlso Not (RsQtst(IndexField).Value <> StatuPageBeginItem)
                                If Trim(RsQtst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                    FindCstm = "Y"
                                    StatuPageBeginItem = RsQtst(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    Exit Do
                                End If
                                RsQtst.MoveNext()
                            Loop
                        Else
                            ' Reached only when the customer box is blank, so this branch matches
                            ' on country alone.
                            Do While Not RsQtst.EOF AndAlso Not (RsQtst(IndexField).Value <> StatuPageBeginItem)
                                If Trim(RsQtst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                    FindCnty = "Y"
                                    StatuPageBeginItem = RsQtst(IndexField).Value
                                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                    Exit Do
                                End If
                                RsQtst.MoveNext()
                            Loop
                        End If

                    End If

                    ' The warnings say the shown row belongs to another customer or country. When
                    ' both boxes are filled and only the customer fallback matched, FindCnty is
                    ' still blank, so the country message also appears.
                    If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then MsgBox("此編號該客戶沒有買過 !!!! 調出來的是別個客戶或國家的資訊 !!!")
                    If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then MsgBox("此國家此編號該客戶沒有買過 !!!!  調出來的是別個客戶或國家的資訊 !!!")

                Else

                    StatuPageBeginItem = StatuPageBeginItem
                    StatuBeginRecNo = StatuBeginRecNo
                End If

            Else

                ' No filter: the first row of the found value under the page index is taken, and
                ' StatuBeginRecNo is reset to that row's ITMREC.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageBeginItem)
                StatuPageBeginItem = RsQtst(IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value

            End If

        End If

        ' Runs in every case past the blank-number check, whether or not a match was found.
        Call LQtStatuItemShow()

    End Sub

    ''' <summary>
    ''' Tries four indexes in a fixed order and stops at the first hit, since each later block runs
    ''' only while HaveFind is still N. RsQtst is left on whichever index was tried last, so the
    ''' caller requeries before reusing it.
    ''' </summary>
    Sub QtStatuMNBRSeek()
        RsQtst.Requery()
        RsQtst.Index = "NBRDATE"
        ' Default Seek needs an exact key match, and ADO leaves the cursor at EOF when no key
        ' equals the value.
        RsQtst.Seek(Trim(ExpTableStru.MNBR))
        If Not RsQtst.EOF Then
            StatuPageBeginItem = RsQtst(IndexField).Value
            HaveFind = "Y"
        Else
            ' adSeekBeforeEQ lands on the last key at or below the text. Stepping forward then
            ' gives the first key above it, which is tested as a prefix match.
            RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
            If Not RsQtst.EOF Then
                RsQtst.MoveNext()
                If Not RsQtst.EOF Then
                    ' Prefix test: with MNBR = "AB12", an NBR of "AB1234" gives Mid = "AB12" and
                    ' counts as found, while "AB20" does not.
                    If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                        StatuPageBeginItem = RsQtst(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' Used when no key lies below the typed text, so the first key at or after it is
                ' tested directly.
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                If Not RsQtst.EOF Then
                    If Not RsQtst.BOF Then
                        If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If

        End If

        If HaveFind = "N" Then
            RsQtst.Requery()
            ' Second series: the same exact and prefix search, run against OURNBR.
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
                        If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If

            End If

        End If

        If HaveFind = "N" Then
            RsQtst.Requery()
            ' Third series, against FCTYNBR; an exact hit here also records ITMREC.
            RsQtst.Index = "FCTYNBRCSTM"                '工廠內部編號＋客戶代號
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
                        If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If

            End If

        End If
        If HaveFind = "N" Then
            RsQtst.Requery()
            ' Fourth series, against PINBR.
            RsQtst.Index = "PINBRCSTM"                 ' 客戶型號 客戶代號
            RsQtst.Seek(Trim(ExpTableStru.MNBR))
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)

                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else

                    RsQtst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        ' Unlike the other three series, this branch steps back one row from the
                        ' after-seek position before the prefix test.
                        RsQtst.MovePrevious()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else

                        ' Nothing follows this point, so leaving here ends the search with
                        ' HaveFind still N.
                        Exit Sub
                    End If


                End If

            End If

        End If

    End Sub

End Class
