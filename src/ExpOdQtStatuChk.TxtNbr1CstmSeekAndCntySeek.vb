' Finds the record where paging should begin, from a number typed in TxtNbr1 plus either TxtCstm
' or TxtCnty. Each seek routine works through four composite indexes on Rs1 in a fixed order. On
' each index it tries an exact match first, then a prefix match on that index's number column, and
' it skips the remaining indexes once HaveFind becomes "Y". A hit copies the matched record's
' IndexField value into PageBeginItem. Rs1, IndexField, PageBeginItem and HaveFind are form-level
' state shared with the rest of the class. The click handlers at the end only record in T1 which
' of seventeen text controls was clicked.
Imports ADODB

Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    '----Process Nbr---
    Sub TxtNbr1CstmSeek()
        '-FULL-BAG-NO, CUSTOMER-------
        Rs1.Requery
        ' Setting Index chooses the key that Seek searches. The two values in each Seek array are
        ' matched against that index's key columns in the order given: the trimmed number, then
        ' the trimmed customer.
        Rs1.Index = "NBRCSTM"
        ' The first attempt needs an exact match on both values. If no key matches, Seek leaves
        ' Rs1 at EOF, and control falls through to the prefix searches below.
        Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            ' IndexField names the column whose value identifies the found record. Setting
            ' HaveFind to "Y" also stops every later stage from running.
            PageBeginItem = Rs1.Fields(IndexField).Value
            HaveFind = "Y"
        Else
            ' adSeekBeforeEQ positions on the key just before where the typed key would sort.
            ' MoveNext then steps to the nearest key above it, which is the closest candidate for
            ' a prefix match.
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekBeforeEQ)
            If Not Rs1.EOF Then
                Rs1.MoveNext
                If Not Rs1.EOF Then
                    ' This is a prefix test. Mid takes as many leading characters of NBR as the
                    ' trimmed input has. For example, " AB12 " trims to "AB12" (4 characters), so
                    ' an NBR of "AB1234" gives "AB12" and counts as found, while "AB20" gives
                    ' "AB20" and does not.
                    If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' This branch runs only when the before-seek also ended at EOF. It seeks the key
                ' at or just after the typed values, then steps back one record so that record can
                ' be tested.
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekAfterEQ)
                If Not Rs1.EOF Then
                    Rs1.MovePrevious
                    ' MovePrevious can run past the first record. In that case it steps back onto
                    ' the first record, which is then tested.
                    If Rs1.BOF Then Rs1.MoveNext
                    If Not Rs1.BOF Then
                        If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If

        '-----Ori Full-Bag-No
        '-FULL-BAG-NO, CUSTOMER-------
        If HaveFind = "N" Then
            ' Each fallback stage re-queries Rs1 and switches index before seeking. It runs only
            ' while HaveFind is still "N". Neither routine sets HaveFind to "N" itself, so the
            ' value the caller leaves in it decides whether these stages run at all.
            Rs1.Requery
            Rs1.Index = "OURNBRCSTM"
            ' The second stage repeats the exact, before-then-next and after-then-previous
            ' sequence against OURNBRCSTM.
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext
                    If Not Rs1.EOF Then
                        ' The prefix rule here reads OURNBR, the column this stage tests, rather
                        ' than NBR.
                        If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        ' No step forward follows MovePrevious in this stage. If the move passes
                        ' the first record, the BOF check skips the test and this stage finds
                        ' nothing.
                        Rs1.MovePrevious
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '----FUCTY-NBR & FUCTY CUST--
        If HaveFind = "N" Then
            Rs1.Requery
            ' The third stage runs the same three attempts against FCTYNBRCSTM, testing the prefix
            ' on FCTYNBR.
            Rs1.Index = "FCTYNBRCSTM"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '----PINVC-NBR & PINVC CUST--
        If HaveFind = "N" Then
            Rs1.Requery
            ' The last stage uses PINBRCSTM and tests prefixes on PINBR. If it also fails,
            ' HaveFind stays "N" and PageBeginItem keeps whatever value it held on entry.
            Rs1.Index = "PINBRCSTM"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text)}, SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else
                    End If
                End If
            End If

        End If

    End Sub
    '----Process Nbr---
    Sub TxtNbr1CntySeek()
        '-FULL-BAG-NO, CUSTOMER-------
        Rs1.Requery
        ' This routine runs the same four-stage search as the customer routine. Every index here
        ' pairs the number with TxtCnty instead of TxtCstm, in the order NBRCNTY, OURNBRCNTY,
        ' FCTYNBRCNTY, PINBRCNTY.
        Rs1.Index = "NBRCNTY"
        ' An exact match on the trimmed number and TxtCnty ends the search at once.
        Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekFirstEQ)
        If Not Rs1.EOF Then
            PageBeginItem = Rs1.Fields(IndexField).Value
            HaveFind = "Y"
        Else
            ' When the exact seek fails, Rs1 is repositioned just before the missing key, and the
            ' next record is tested as a prefix match on NBR.
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekBeforeEQ)
            If Not Rs1.EOF Then
                Rs1.MoveNext
                If Not Rs1.EOF Then
                    If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekAfterEQ)
                If Not Rs1.EOF Then
                    ' A MovePrevious that runs past the first record is not undone here, so BOF
                    ' ends this stage without a match.
                    Rs1.MovePrevious
                    If Not Rs1.BOF Then
                        If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If
        '-----Ori Full-Bag-No
        '-FULL-BAG-NO, CUSTOMER-------
        If HaveFind = "N" Then
            ' The second stage is the same as before but seeks on OURNBRCNTY and tests OURNBR.
            Rs1.Requery
            Rs1.Index = "OURNBRCNTY"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '----FUCTY-NBR & FUCTY CUST--
        If HaveFind = "N" Then
            ' The third stage seeks on FCTYNBRCNTY and tests FCTYNBR.
            Rs1.Requery
            Rs1.Index = "FCTYNBRCNTY"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '----PINVC-NBR & PINVC CUST--
        If HaveFind = "N" Then
            ' The final stage seeks on PINBRCNTY and tests PINBR. When it fails, PageBeginItem is
            ' left unchanged.
            Rs1.Requery
            Rs1.Index = "PINBRCNTY"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext
                    If Not Rs1.EOF Then
                        ' The prefix length again comes from the trimmed input. With "77" typed, a
                        ' PINBR of "7701" matches, and the record's IndexField value becomes
                        ' PageBeginItem.
                        If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                            PageBeginItem = Rs1.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCnty.Text)}, SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text Then
                                PageBeginItem = Rs1.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Each of the seventeen click handlers stores the clicked control's position in T1, from 0 for
    ''' Text10 to 16 for Text116. The digits after "Text1" give the value, so Text19 stores 9 and
    ''' Text110 stores 10.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(sender As Object, e As EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(sender As Object, e As EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(sender As Object, e As EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(sender As Object, e As EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(sender As Object, e As EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' Text110 continues the sequence after Text19, so its stored value is 10, not 0.
    ''' </summary>
    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(sender As Object, e As EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(sender As Object, e As EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(sender As Object, e As EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(sender As Object, e As EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(sender As Object, e As EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    ''' <summary>
    ''' Text116 is the last control in the sequence, so 16 is the largest value T1 receives from
    ''' these handlers.
    ''' </summary>
    Private Sub Text116_Click(sender As Object, e As EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

End Class
