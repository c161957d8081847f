' Finds an order-status row from the number typed into MNBR, then positions the status listing on
' it, optionally narrowed to a customer and a country. LOdStatItemFind is the entry point. It
' calls OdStatuMNBRSeek, which tries four indexes in turn and sets HaveFind and
' StatuPageBeginItem. It then switches RsOdst back to IndexName, seeks that value, and walks the
' rows that share it to pick the start row. Both methods share the form's RsOdst recordset and the
' fields StatuPageBeginItem, StatuBeginRecNo and HaveFind, and each index switch is preceded by
' Requery. The chosen position is handed to LOdStatuItemShow at the end.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns early with a message when TRecOdst is zero, and silently when MNBR is blank. Every
    ''' other path ends in LOdStatuItemShow, even when nothing was found.
    ''' </summary>
    Public Sub LOdStatItemFind()

        If TRecOdst = 0 Then
            MsgBox("目前沒有成交歷史記錄 !!")
            StatuChkMark = ""
            LodQtTextAdd()
            Exit Sub
        End If
        If Trim(MNBR) = "" Then Exit Sub
        ' HaveFind must be reset here because OdStatuMNBRSeek only ever sets it to Y. A Y left
        ' over from an earlier search would skip the fallback indexes and report a hit that did
        ' not happen.
        HaveFind = "N"
        Call OdStatuMNBRSeek()

        If HaveFind = "N" Then
            ' OdStatuMNBRSeek leaves RsOdst on one of its own indexes, so the display index
            ' IndexName is restored before the message is shown.
            RsOdst.Requery()
            RsOdst.Index = IndexName
            StatuBeginRecNo = StatuBeginRecNo
            StatuPageBeginItem = StatuPageBeginItem
            MsgBox("所有 [原廠] [公司] [工廠] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")
        Else
            ' With a customer or country given, the value found by OdStatuMNBRSeek is sought again
            ' in IndexName. The rows sharing that value are then scanned in index order for one
            ' whose CSTM and/or COUNTRY match the text boxes.
            If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                ' Cleared so that the warnings further down reflect only this search.
                FindCstm = "" : FindCnty = ""

                RsOdst.Requery()
                RsOdst.Index = IndexName

                RsOdst.Seek(StatuPageBeginItem)
                If Not RsOdst.EOF Then
                    ' The first row of the group is recorded as the start position, so the display
                    ' still opens on that group if no row matches the filter.
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                    If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                        ' Each scan stops at the first matching row, or as soon as IndexField
                        ' changes, so only rows with the same value are considered. For example,
                        ' three rows with value X and customers A, B, C, with TxtCstm = C, stop on
                        ' the third row.
                        Do Until RsOdst.EOF
                            If RsOdst.Fields(IndexField).Value = StatuPageBeginItem Then
                                If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                    FindCstm = "Y" : FindCnty = "Y"
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                    Exit Do
                                Else
                                    RsOdst.MoveNext()
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                        ' When no row matches both customer and country, the group is scanned
                        ' again for the customer alone. A customer-only match still leaves
                        ' FindCnty empty, so the country warning below is shown.
                        If FindCstm <> "Y" Then

                            ' Requery and a fresh seek bring the cursor back to the first row of
                            ' the group, which the first scan has moved past.
                            RsOdst.Requery()
                            RsOdst.Index = IndexName
                            RsOdst.Seek(StatuPageBeginItem)
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            Do Until RsOdst.EOF
                                If RsOdst.Fields(IndexField).Value = StatuPageBeginItem Then
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                        Exit Do
                                    Else
                                        RsOdst.MoveNext()
                                    End If

                                Else
                                    Exit Do
                                End If

                            Loop

                        End If

                    Else
                        If Trim(TxtCstm.Text) <> "" Then
                            Do Until RsOdst.EOF
                                If RsOdst.Fields(IndexField).Value = StatuPageBeginItem Then
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                        FindCstm = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value

                                        Exit Do
                                    Else
                                        RsOdst.MoveNext()
                                    End If

                                Else
                                    Exit Do
                                End If

                            Loop

                        ElseIf Trim(TxtCnty.Text) <> "" Then
                            Do Until RsOdst.EOF
                                If RsOdst.Fields(IndexField).Value = StatuPageBeginItem Then
                                    If Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCnty = "Y"
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                        Exit Do
                                    Else
                                        RsOdst.MoveNext()
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    End If

                    ' Both warnings appear together when both boxes are filled and neither scan
                    ' matched. The display still goes ahead on the fallback row.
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
                ' Without filters, the start is simply the first row in IndexName that carries the
                ' found value.
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageBeginItem)
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
            End If

        End If
        ' When nothing was found, StatuPageBeginItem and StatuBeginRecNo keep their earlier
        ' values, because OdStatuMNBRSeek writes them only alongside HaveFind = Y.
        LOdStatuItemShow()

    End Sub


    ''' <summary>
    ''' Tries the NBR, OURNBR, FCTYNBR and PINBR indexes in that order, moving to each later one
    ''' only while HaveFind is still N. Whichever index matches, the value stored is the row's
    ''' IndexField, which LOdStatItemFind later seeks in IndexName rather than in the index that
    ''' matched.
    ''' </summary>
    Public Sub OdStatuMNBRSeek()

        RsOdst.Requery()
        ' The index must be set before Seek, since the key is matched against the current index.
        RsOdst.Index = "NBRDATE"
        RsOdst.Seek(Trim(MNBR))
        '首先輸入的值與搜尋的值完完全全一樣的
        If Not RsOdst.EOF Then
            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
            HaveFind = "Y"
        Else

            ' When there is no exact key, a seek with option 16 followed by MoveNext gives the
            ' candidate row. It is accepted only if its NBR begins with the trimmed input. For
            ' example, MNBR "AB12" has length 4, and a candidate NBR "AB1234" gives Mid("AB1234",
            ' 1, 4) = "AB12", which is a match.
            RsOdst.Seek(Trim(MNBR), 16)
            If Not RsOdst.EOF Then
                RsOdst.MoveNext()
                If Not RsOdst.EOF Then
                    ' Both the prefix length and the comparison use the trimmed MNBR.
                    If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If

            Else

                ' If the option-16 seek lands on EOF, option 4 is tried instead. The landed row,
                ' which must not be at BOF, has to pass the same prefix test.
                RsOdst.Seek(Trim(MNBR), 4)
                If Not RsOdst.EOF Then

                    If Not RsOdst.BOF Then
                        If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If

        End If

        If HaveFind = "N" Then
            ' The same three-step search (exact, option 16, option 4) is applied to the OURNBR
            ' column through the OURNBRDATE index.
            RsOdst.Requery()
            RsOdst.Index = "OURNBRDATE"
            RsOdst.Seek(Trim(MNBR))
            '首先輸入的值與搜尋的值完完全全一樣的
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else

                RsOdst.Seek(Trim(MNBR), 16)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else

                    RsOdst.Seek(Trim(MNBR), 4)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        If HaveFind = "N" Then
            RsOdst.Requery()
            ' The same search is applied to FCTYNBR through the FCTYNBRCSTM index.
            RsOdst.Index = "FCTYNBRCSTM"
            RsOdst.Seek(Trim(MNBR))
            '首先輸入的值與搜尋的值完完全全一樣的
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                HaveFind = "Y"
            Else

                RsOdst.Seek(Trim(MNBR), 16)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else

                    RsOdst.Seek(Trim(MNBR), 4)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If


        If HaveFind = "N" Then
            RsOdst.Requery()
            ' The last fallback searches PINBR through PINBRCSTM. If it fails too, HaveFind stays
            ' N and the caller shows its not-found message.
            RsOdst.Index = "PINBRCSTM"

            RsOdst.Seek(Trim(MNBR))
            '首先輸入的值與搜尋的值完完全全一樣的
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else

                RsOdst.Seek(Trim(MNBR), 16)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else

                    RsOdst.Seek(Trim(MNBR), 4)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(MNBR))) = Trim(MNBR) Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else

                        Exit Sub

                    End If
                End If
            End If
        End If

    End Sub

End Class
