' Handles Enter in the number box when the form runs in order-status or quote-status mode. It runs
' TxtNbr1Seek, then reads the shared HaveFind flag to see whether a record was found. If one was
' found and a customer or country filter is filled in, it moves to the first record with the key
' held in PageBeginItem. It then walks the records that share that key to find one matching the
' filters, which sets PageBeginItem and BeginRecNo as the new start point. Last, it redraws the
' list through QtOdStaItemShowRt or QtOdStaItemShow, depending on CaseType.
Imports ADODB
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A string flag that is set to "N" before TxtNbr1Seek runs and read back after it; any other
    ''' value sends the handler down the found path.
    ''' </summary>
    Dim HaveFind As String
    ''' <summary>
    ''' Set to "Y" only when a record in the current key group matches the customer filter; it is
    ''' reset to "" before each filtered search.
    ''' </summary>
    Dim FindCstm As String
    ''' <summary>
    ''' Set to "Y" only when a record in the current key group matches the country filter; it is
    ''' reset to "" before each filtered search.
    ''' </summary>
    Dim FindCnty As String
    Private Sub TxtNbr1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr1.KeyDown
        ' In any other Para mode the key press is ignored.
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If e.KeyCode = Keys.Enter Then
                ' A blank or all-space number does nothing, and the list is not redrawn.
                If Trim(TxtNbr1.Text) <> "" Then
                    HaveFind = "N"
                    TxtNbr1Seek()
                    If HaveFind = "N" Then
                        ' On a miss the recordset is requeried and the index is set again before
                        ' the message, so the redraw at the end starts from a fresh recordset.
                        Rs1.Requery()
                        Rs1.Index = IndexName
                        BeginRecNo = BeginRecNo
                        PageBeginItem = PageBeginItem
                        MsgBox("所有 [原廠] [公司] [公司 2] [客戶] 編號中都找不到此種系列的編號 [ALL] ! 請再試別的 !! ")
                    Else
                        ' With neither filter filled in, the code skips to a plain move onto the
                        ' found key.
                        If Trim(TxtCstm.Text) <> "" Or Trim(TxtCnty.Text) <> "" Then
                            FindCstm = ""
                            FindCnty = ""
                            ' The OURNBRCNTY index and the other indexes differ in their fallback
                            ' search when both filters are given: here the fallback matches
                            ' country alone, and in the other branch it matches customer alone.
                            If IndexName = "OURNBRCNTY" Then
                                Rs1.Requery()
                                Rs1.Index = IndexName
                                ' adSeekFirstEQ puts the cursor on the first record whose index
                                ' key equals PageBeginItem, or at EOF if no record has that key.
                                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                    ' This sets a default start on the first record of the group,
                                    ' which stays in place if no filter matches. For example, if
                                    ' key "A1" holds records with ITMREC 10, 11 and 12 and only
                                    ' record 12 matches, BeginRecNo ends as 12; with no match it
                                    ' stays 10.
                                    BeginRecNo = Rs1.Fields("ITMREC").Value
                                    If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                                        ' Under the current index, records with the same key sit
                                        ' together. The walk stops at the first record with
                                        ' another key or at the end of the list, or at the first
                                        ' match, which leaves the start point on that record.
                                        Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                            If Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                                FindCstm = "Y"
                                                FindCnty = "Y"
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                BeginRecNo = Rs1.Fields("ITMREC").Value
                                                Exit Do
                                            End If
                                            Rs1.MoveNext()
                                        Loop
                                        If FindCnty <> "Y" Then
                                            ' The first walk moved the cursor past the group, so
                                            ' the code requeries and seeks again to restart at the
                                            ' group's first record. PageBeginItem still holds the
                                            ' group key, because it changes only on a match.
                                            Rs1.Requery()
                                            Rs1.Index = IndexName
                                            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            BeginRecNo = Rs1.Fields("ITMREC").Value
                                            ' The fallback accepts a record that matches country
                                            ' even if the customer differs. In that case the
                                            ' customer message below still shows, because FindCstm
                                            ' stays unset.
                                            Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                                If Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                                    FindCnty = "Y"
                                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                                    BeginRecNo = Rs1.Fields("ITMREC").Value
                                                    Exit Do
                                                End If
                                                Rs1.MoveNext()
                                            Loop
                                        End If
                                    ElseIf Trim(TxtCstm.Text) <> "" Then
                                        Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                            If Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                                FindCstm = "Y"
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                BeginRecNo = Rs1.Fields("ITMREC").Value
                                                Exit Do
                                            End If
                                            Rs1.MoveNext()
                                        Loop
                                    ElseIf Trim(TxtCnty.Text) <> "" Then
                                        Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                            If Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                                FindCnty = "Y"
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                BeginRecNo = Rs1.Fields("ITMREC").Value
                                                Exit Do
                                            End If
                                            Rs1.MoveNext()
                                        Loop
                                    End If
                                    ' Each filter that found no match gets its own message, so
                                    ' when both filters fail, two messages appear one after the
                                    ' other.
                                    If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                                        MsgBox("此編號該國家沒有買過 !!!!")
                                    End If
                                    If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                                        MsgBox("此國家此編號該客戶沒有買過 !!!!")
                                    End If
                                Else
                                    ' If the seek lands at EOF, the start point is left as it was.
                                    PageBeginItem = PageBeginItem
                                    BeginRecNo = BeginRecNo
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = IndexName
                                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                                If Rs1.EOF = False Then
                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                    BeginRecNo = Rs1.Fields("ITMREC").Value
                                    ' The structure here mirrors the OURNBRCNTY branch, but the
                                    ' fallback searches on customer only.
                                    If Trim(TxtCstm.Text) <> "" And Trim(TxtCnty.Text) <> "" Then
                                        Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                            If Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                                FindCstm = "Y"
                                                FindCnty = "Y"
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                BeginRecNo = Rs1.Fields("ITMREC").Value
                                                Exit Do
                                            End If
                                            Rs1.MoveNext()
                                        Loop
                                        ' A requery and a new seek rewind to the group's first
                                        ' record, for the same reason as in the OURNBRCNTY branch.
                                        If FindCstm <> "Y" Then
                                            Rs1.Requery()
                                            Rs1.Index = IndexName
                                            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                                            PageBeginItem = Rs1.Fields(IndexField).Value
                                            BeginRecNo = Rs1.Fields("ITMREC").Value
                                            Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                                If Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                                    FindCstm = "Y"
                                                    PageBeginItem = Rs1.Fields(IndexField).Value
                                                    BeginRecNo = Rs1.Fields("ITMREC").Value
                                                    Exit Do
                                                End If
                                                Rs1.MoveNext()
                                            Loop
                                        End If
                                    ElseIf Trim(TxtCstm.Text) <> "" Then
                                        Do While Not Rs1.EOF AndAlso Rs1.Fields(IndexField).Value = PageBeginItem
                                            If Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) Then
                                                FindCstm = "Y"
                                                PageBeginItem = Rs1.Fields(IndexField).Value
                                                BeginRecNo = Rs1.Fields("ITMREC").Value
                                                Exit Do
                                            End If
                                            Rs1.MoveNext()
                                        Loop
                                    End If
                                    ' The message texts and their order here are not the same as
                                    ' in the OURNBRCNTY branch.
                                    If Trim(TxtCstm.Text) <> "" And FindCstm <> "Y" Then
                                        MsgBox("此編號該客戶沒有買過 !!!!")
                                    End If
                                    If Trim(TxtCnty.Text) <> "" And FindCnty <> "Y" Then
                                        MsgBox("此國家此編號該客戶沒有買過 !!!!")
                                    End If
                                Else
                                    PageBeginItem = PageBeginItem
                                    BeginRecNo = BeginRecNo
                                End If
                            End If
                        Else
                            ' With no filters, the start point becomes the first record that
                            ' carries the found key.
                            Rs1.Requery()
                            Rs1.Index = IndexName
                            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            BeginRecNo = Rs1.Fields("ITMREC").Value
                        End If
                    End If
                    ' The list is redrawn on a hit and on a miss alike. CaseType "RT" picks the
                    ' routine that shows the list, and any other value falls through to
                    ' QtOdStaItemShow.
                    If CaseType = "RT" Then
                        QtOdStaItemShowRt()
                    Else
                        QtOdStaItemShow()
                    End If
                End If
            End If
        End If
    End Sub
End Class
