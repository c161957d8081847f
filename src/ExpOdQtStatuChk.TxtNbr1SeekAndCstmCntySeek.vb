' Positions the form's recordset Rs1 on the first row that matches the text in TxtNbr1, trying
' four indexes in turn and stopping at the first pass that succeeds. Each pass requeries Rs1,
' switches its Index and seeks; on success it copies the IndexField column into PageBeginItem and
' sets HaveFind to "Y". A pass runs only while HaveFind is still "N", and neither method ever sets
' it to "N", so the caller must reset it before calling. TxtNbr1Seek matches on the number alone,
' while TxtNbr1CstmCntySeek also requires the typed customer and country.
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Searches the NBR, OURNBR, FCTYNBR and PINBR columns in that order, using the indexes
    ''' NBRDATE, OURNBRDATE, FCTYNBRCSTM and PINBRCSTM. An exact key match wins; otherwise a
    ''' neighbouring row is accepted when its column starts with the trimmed text. Rs1 is left on
    ''' whatever row the last seek or step reached, even when nothing matched.
    ''' </summary>
    Public Sub TxtNbr1Seek()
        ' Requery re-reads the rows and resets the cursor, so each pass starts from a fresh
        ' position and not from the EOF left by an earlier search.
        Rs1.Requery()
        Rs1.Index = "NBRDATE"
        ' A plain Seek looks for an equal key and leaves Rs1 at EOF when there is none, which
        ' sends control to the prefix fallback.
        Rs1.Seek(Trim(TxtNbr1.Text))
        If Not Rs1.EOF Then
            PageBeginItem = Rs1(IndexField).Value
            HaveFind = "Y"
        Else
            ' The before-or-equal seek lands on the last key that sorts at or before the typed
            ' text, and MoveNext then reaches the first key that sorts after it, the only place a
            ' longer number starting with the text can be. For example, with "AB12" typed and keys
            ' "AB11" and "AB123", the seek stops on "AB11", the step reaches "AB123", and
            ' Mid("AB123", 1, 4) = "AB12" accepts it.
            Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
            If Not Rs1.EOF Then
                Rs1.MoveNext()
                If Not Rs1.EOF Then
                    ' The prefix test takes the first Len characters of the column. With blank
                    ' input the length is 0, so "" = "" and any row reached by the step is
                    ' accepted.
                    If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                        PageBeginItem = Rs1(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' Reached only when the before-or-equal seek hit EOF. The after-or-equal seek
                ' lands on a key at or past the text, and MovePrevious steps back one row; at the
                ' first row that gives BOF and no match.
                Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                If Not Rs1.EOF Then
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If
        ' The second pass, over the OURNBR column, runs only if the number pass left HaveFind at
        ' "N".
        If HaveFind = "N" Then
            Rs1.Requery()
            Rs1.Index = "OURNBRDATE"
            Rs1.Seek(Trim(TxtNbr1.Text))
            If Not Rs1.EOF Then
                PageBeginItem = Rs1(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                            PageBeginItem = Rs1(IndexField).Value
                            ' This branch also stores the row's ITMREC in BeginRecNo, as do the
                            ' exact match in the FCTYNBR pass and the after-or-equal branch in the
                            ' PINBR pass. All other successes leave BeginRecNo as it was.
                            BeginRecNo = Rs1("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                PageBeginItem = Rs1(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If

                End If
            End If
        End If
        ' The third pass, over FCTYNBR with the FCTYNBRCSTM index, runs only when the first two
        ' found nothing.
        If HaveFind = "N" Then
            Rs1.Requery()
            Rs1.Index = "FCTYNBRCSTM"
            Rs1.Seek(Trim(TxtNbr1.Text))
            If Not Rs1.EOF Then
                PageBeginItem = Rs1(IndexField).Value
                BeginRecNo = Rs1("ITMREC").Value
                HaveFind = "Y"
            Else
                Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then

                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                PageBeginItem = Rs1(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' This is the last pass, over PINBR. If it also fails, HaveFind stays "N" and
        ' PageBeginItem keeps its earlier value, so callers should test HaveFind before using it.
        If HaveFind = "N" Then
            Rs1.Requery()
            Rs1.Index = "PINBRCSTM"
            Rs1.Seek(Trim(TxtNbr1.Text))
            If Not Rs1.EOF Then
                PageBeginItem = Rs1(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(Trim(TxtNbr1.Text), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = Trim(TxtNbr1.Text) Then
                                PageBeginItem = Rs1(IndexField).Value
                                BeginRecNo = Rs1("ITMREC").Value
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
    ''' Runs the same four passes, but each seek uses a composite key of trimmed number, customer
    ''' and country. After stepping to a neighbouring row, that row is taken only when its number
    ''' starts with the typed one and its customer and country are the ones typed.
    ''' </summary>
    Public Sub TxtNbr1CstmCntySeek()
        ' Uses the same pass order and the same Requery-then-Index sequence as TxtNbr1Seek, but
        ' with the indexes NBRCSTM, OURNBRCSTM, FCTYNBRCSTM and PINBRCSTM.
        Rs1.Requery()
        Rs1.Index = "NBRCSTM"
        ' The key array holds number, customer and country in that order. It must follow the
        ' column order of the index so that each part is compared with the right column.
        Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)})
        If Not Rs1.EOF Then
            PageBeginItem = Rs1(IndexField).Value
            HaveFind = "Y"
        Else
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekBeforeEQ)
            If Not Rs1.EOF Then
                Rs1.MoveNext()
                If Not Rs1.EOF Then
                    ' Customer and country must match exactly after trimming both sides. For
                    ' example, with number "AB", customer "C1" and country "X", the
                    ' before-or-equal seek stops just before that key, and MoveNext may reach
                    ' ("AB5", "C1", "X"), which is accepted. If it reaches ("AB5", "C2", "X")
                    ' instead, that row is rejected and the pass fails, even when a later row has
                    ' customer "C1".
                    If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                        PageBeginItem = Rs1(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' If the before-or-equal seek ran off the end, this seek tries after-or-equal and
                ' tests the row one step back, under the same three conditions.
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekAfterEQ)
                If Not Rs1.EOF Then
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        If Mid(Rs1.Fields("NBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If

        ' The OURNBR pass keeps the same composite key, so the OURNBRCSTM index must also lead
        ' with number, customer and country.
        If HaveFind = "N" Then
            Rs1.Requery()
            Rs1.Index = "OURNBRCSTM"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)})
            If Not Rs1.EOF Then
                PageBeginItem = Rs1(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("OURNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                PageBeginItem = Rs1(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The FCTYNBR pass runs only when neither the number nor the OURNBR pass matched. Unlike
        ' TxtNbr1Seek, no branch here updates BeginRecNo.
        If HaveFind = "N" Then
            Rs1.Requery()
            Rs1.Index = "FCTYNBRCSTM"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)})
            If Not Rs1.EOF Then
                PageBeginItem = Rs1(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then

                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("FCTYNBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                PageBeginItem = Rs1(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' This is the last composite pass. If it fails, HaveFind remains "N" and Rs1 sits wherever
        ' the final seek or step left it.
        If HaveFind = "N" Then
            Rs1.Requery()
            Rs1.Index = "PINBRCSTM"
            Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)})
            If Not Rs1.EOF Then
                PageBeginItem = Rs1(IndexField).Value
                HaveFind = "Y"
            Else
                Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekBeforeEQ)
                If Not Rs1.EOF Then
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                            PageBeginItem = Rs1(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    ' The row stepped back to must still carry the typed customer and country, so
                    ' a prefix match under another customer is ignored.
                    Rs1.Seek(New Object() {Trim(TxtNbr1.Text), Trim(TxtCstm.Text), Trim(TxtCnty.Text)}, ADODB.SeekEnum.adSeekAfterEQ)
                    If Not Rs1.EOF Then
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            If Mid(Rs1.Fields("PINBR").Value, 1, Len(Trim(TxtNbr1.Text))) = TxtNbr1.Text And Trim(Rs1.Fields("CSTM").Value) = Trim(TxtCstm.Text) And Trim(Rs1.Fields("COUNTRY").Value) = Trim(TxtCnty.Text) Then
                                PageBeginItem = Rs1(IndexField).Value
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
