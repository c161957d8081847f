' Finds a stored transaction-history row for the number in MNBR and sets the start position
' (StatuPageBeginItem, StatuBeginRecNo) from which LOdStatuItemShow displays the history.
' OdStatuMNBRSeek tries four number indexes in turn, each by exact key and then by prefix, and
' keeps the IndexField value of the first hit. LOdStatItemFind then seeks that value again under
' the display index IndexName and, when the customer or country box is filled, walks the rows
' sharing that value to start at a matching one. Both share RsOdst and the flags HaveFind,
' FindCstm and FindCnty, and every path sets the index back to IndexName before the display is
' called.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports adodb
Partial Public Class ExpPiQtStm2
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when MNBR is blank. Otherwise it always ends in LOdStatuItemShow, so a failed
    ''' search shows the history again from the earlier start position.
    ''' </summary>
    Sub LOdStatItemFind()
        ' With a record count of zero there is nothing to search, so it shows a message, clears
        ' the check mark and calls LodQtTextAdd instead.
        If TRecOdst = 0 Then
            MsgBox("目前沒有成交歷史記錄 !!")
            StatuChkMark = ""
            LodQtTextAdd()
            Return
        End If

        If Trim(MNBR) <> "" Then
            ' HaveFind is reset here because OdStatuMNBRSeek only ever sets it to Y, and each of
            ' its later indexes is tried only while it is still N.
            HaveFind = "N"
            OdStatuMNBRSeek()
            If HaveFind = "N" Then
                ' The seek left RsOdst on one of the lookup indexes. Requery and IndexName put
                ' back the display order, and the start values from before the search are kept.
                RsOdst.Requery()
                RsOdst.Index = IndexName
                StatuBeginRecNo = StatuBeginRecNo : StatuPageBeginItem = StatuPageBeginItem
                MsgBox("所有 [原廠] [公司] [工廠] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")
            Else
                ' With a customer or country filter, the found value is sought again under
                ' IndexName, so all rows sharing that IndexField value sit next to each other and
                ' can be scanned in order.
                If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                    FindCstm = "" : FindCnty = ""
                    RsOdst.Requery() : RsOdst.Index = IndexName
                    RsOdst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)

                    ' The start first points at the group's first row. If no row matches the
                    ' filter, it stays there and the user is warned below.
                    If Not RsOdst.EOF Then
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value

                        If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                            ' The scan moves forward only while IndexField still equals the found
                            ' value, and leaving the group ends it. Example: for rows A/cust X,
                            ' A/cust Y, B/cust Y with customer filter Y, it stops on the second
                            ' row.
                            Do While Not RsOdst.EOF
                                If RsOdst.Fields(IndexField).Value = StatuPageBeginItem Then
                                    If Trim(RsOdst.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(RsOdst.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                        FindCstm = "Y"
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
                            ' When no row matches both customer and country, the group is scanned
                            ' again for the customer alone. A customer-only match still moves the
                            ' start, but FindCnty stays unset, so the country warning below still
                            ' appears.
                            If FindCstm <> "Y" Then
                                RsOdst.Requery() : RsOdst.Index = IndexName
                                RsOdst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                                ' The group's first row is read again as the default start for
                                ' this second scan.
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                Do While Not RsOdst.EOF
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
                            ' Only one filter is filled here: the scan tests customer if it was
                            ' given, otherwise country.
                            If Trim(TxtCstm.Text) <> "" Then
                                Do While Not RsOdst.EOF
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
                            Else
                                Do While Not RsOdst.EOF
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
                        ' The two warnings are checked separately, so with both boxes filled and
                        ' no match at all, both messages are shown.
                        If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                            MsgBox("此編號該客戶沒有買過 !!!! 調出來的是別個客戶或國家的資訊 !!!")
                        End If
                        If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                            MsgBox("此國家此編號該客戶沒有買過 !!!!  調出來的是別個客戶或國家的資訊 !!!")
                        End If
                    Else
                        ' The seek under IndexName found nothing, so the start keeps the values
                        ' left by OdStatuMNBRSeek.
                        StatuPageBeginItem = StatuPageBeginItem : StatuBeginRecNo = StatuBeginRecNo
                    End If
                Else
                    ' Without filters, the start is the first row of the group under IndexName,
                    ' and StatuBeginRecNo comes from that row's ITMREC.
                    RsOdst.Requery() : RsOdst.Index = IndexName
                    RsOdst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ) : StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
            End If
            LOdStatuItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Matches MNBR against NBR, OURNBR, FCTYNBR and PINBR through the indexes NBRDATE, OURNBRDATE,
    ''' FCTYNBRCSTM and PINBRCSTM, in that order, and stops at the first index that gives a hit. A
    ''' hit stores the row's IndexField value and sets HaveFind to Y. StatuBeginRecNo is written
    ''' only in some branches, and the caller derives it again.
    ''' </summary>
    Sub OdStatuMNBRSeek()
        ' Each block requeries and selects its own index before seeking, since ADO's Seek searches
        ' the recordset's current Index.
        RsOdst.Requery() : RsOdst.Index = "NBRDATE"
        RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekFirstEQ)
        If Not RsOdst.EOF Then
            StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
        Else
            ' For a prefix match, BeforeEQ goes to the last key at or below MNBR, and MoveNext
            ' goes to the first key above it. Example: MNBR "AB12" with keys "AB10" and "AB125"
            ' lands on "AB125", whose first four characters equal "AB12".
            RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekBeforeEQ)
            If Not RsOdst.EOF Then
                RsOdst.MoveNext()
                If Not RsOdst.EOF Then
                    If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
                    End If
                End If
            Else
                ' When no key sorts at or below MNBR, AfterEQ goes to the first key at or above
                ' it, and in this first block that row itself is tested.
                RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekAfterEQ)
                If Not RsOdst.EOF Then
                    If Not RsOdst.BOF Then
                        If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If
        ' Runs only when the NBR lookup failed, using the same exact-then-prefix pattern on
        ' OURNBR.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "OURNBRDATE"
            RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value : StatuBeginRecNo = RsOdst.Fields("ITMREC").Value : HaveFind = "Y"
                        End If
                    End If
                Else
                    ' In this block the row found by AfterEQ is stepped back by one before the
                    ' prefix test. Reaching BOF leaves HaveFind at N.
                    RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        RsOdst.MovePrevious()
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Runs only when neither NBR nor OURNBR gave a hit, and searches FCTYNBR the same way.
        If HaveFind = "N" Then
            RsOdst.Requery() : RsOdst.Index = "FCTYNBRCSTM"
            RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value : StatuBeginRecNo = RsOdst.Fields("ITMREC").Value : HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        RsOdst.MovePrevious()
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' PINBR is the last index tried. If it also fails, HaveFind stays N and the caller reports
        ' that the number was not found.
        If HaveFind = "N" Then
            RsOdst.Requery() : RsOdst.Index = "PINBRCSTM"
            RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value : HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        RsOdst.MovePrevious()
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(MNBR))) = MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value : StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else
                    End If
                End If
            End If
        End If
    End Sub
End Class
