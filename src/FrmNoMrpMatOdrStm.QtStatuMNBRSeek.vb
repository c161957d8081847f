' Locates and shows order-status rows for the form. QtStatuMNBRSeek looks up ExpTableStru.MNBR in
' RsQtst, trying several indexes in turn and stopping at the first hit. On a hit it leaves that
' row's IndexField value in StatuPageBeginItem and sets HaveFind to "Y". LOdStatuItemShow lays out
' the buttons and headers, and positions RsOdst on the saved StatuPageBeginItem/StatuBeginRecNo
' pair or on the first row. It then copies that row into TextC1 and records the following row as
' the page end. When BeginShow is not "Y", a display starts from whatever key the last seek or
' page move left in StatuPageBeginItem.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the same three-step search on five indexes in this order: NBRDATE, OURNBRDATE,
    ''' FCTYNBRCSTM, OURNB2DATE and PINBRCSTM, each matched against its own field. Later stages run
    ''' only while HaveFind is "N", and nothing here sets it to "N". The caller must reset it before
    ''' calling, or the later indexes are skipped.
    ''' </summary>
    Sub QtStatuMNBRSeek()

        ' Requery reruns the recordset's query before the index is set, so each stage seeks over
        ' current rows from a fresh position.
        RsQtst.Requery(-1)
        ' An exact match on the trimmed MNBR ends the search at once.
        RsQtst.Index = "NBRDATE" : RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekFirstEQ)
        If Not RsQtst.EOF Then
            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
            HaveFind = "Y"
        Else
            ' With no exact match, adSeekBeforeEQ lands on the nearest key below the value, and
            ' the row after it is the first key above. For example, with MNBR "AB12" and keys
            ' "AB1" and "AB123", the seek stops on "AB1" and MoveNext reaches "AB123". Its first
            ' four characters equal "AB12", so that row is taken.
            RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
            If Not RsQtst.EOF Then
                RsQtst.MoveNext()
                If Not RsQtst.EOF Then
                    ' Only the first Len(Trim(MNBR)) characters of NBR are compared, so a longer
                    ' number that starts with MNBR counts as a hit.
                    If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' Reached only when no key sorts below MNBR. The seek goes to the next key at or
                ' above it, steps back one row, and tests that row's prefix unless the step
                ' reached BOF.
                RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MovePrevious()
                    If Not RsQtst.BOF Then
                        If Mid(RsQtst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If

        ' Second stage: the same search on OURNBRDATE, tested against the OURNBR field.
        If HaveFind = "N" Then
            RsQtst.Requery(-1)
            RsQtst.Index = "OURNBRDATE" : RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            ' Of this stage's hit branches, only this one also stores the row's
                            ' ITMREC in StatuBeginRecNo; the others leave its earlier value.
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If

                End If
            End If
        End If

        ' Third stage: FCTYNBRCSTM against FCTYNBR. Only its exact-match branch records ITMREC.
        If HaveFind = "N" Then
            RsQtst.Requery(-1)
            RsQtst.Index = "FCTYNBRCSTM" : RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Fourth stage: OURNB2DATE against OURNB2. No branch here touches StatuBeginRecNo.
        If HaveFind = "N" Then
            RsQtst.Requery(-1)
            RsQtst.Index = "OURNB2DATE" : RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("OURNB2").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("OURNB2").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    Else

                    End If
                End If
            End If
        End If


        ' Last stage: PINBRCSTM against PINBR, where only the step-back branch records ITMREC. If
        ' this stage fails too, HaveFind stays "N" and StatuPageBeginItem keeps its previous
        ' value.
        If HaveFind = "N" Then
            RsQtst.Requery(-1)
            RsQtst.Index = "PINBRCSTM" : RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsQtst.EOF Then
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekBeforeEQ)
                If Not RsQtst.EOF Then
                    RsQtst.MoveNext()
                    If Not RsQtst.EOF Then
                        If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsQtst.Seek(Trim(ExpTableStru.MNBR), ADODB.SeekEnum.adSeekAfterEQ)
                    If Not RsQtst.EOF Then
                        RsQtst.MovePrevious()
                        If Not RsQtst.BOF Then
                            If Mid(RsQtst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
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
    ''' Shows one RsOdst row, the page start, in the TextC1 boxes under the TextC0 headers. It then
    ''' marks the next row as the page end and puts focus on the entry box beside the status label.
    ''' </summary>
    Sub LOdStatuItemShow()
        Dim e As Integer

        ControlHide()
        TxtR1Show = "ODSTATU"
        For e = 0 To 3
            Cmd1(e).Visible = True
            Cmd1(e).Top = ScrRate * 0
            ' Buttons sit side by side 2400 units apart, e.g. button 2 starts at ScrRate2 * 4800.
            Cmd1(e).Left = ScrRate2 * 0 + ScrRate2 * e * 2400
            Cmd1(e).Height = ScrRate * 400
            Cmd1(e).Width = ScrRate2 * 2400
        Next e

        Cmd1(0).Text = "上一頁 PageUp"
        Cmd1(1).Text = "下一頁 PageDown"
        Cmd1(2).Text = "回報價畫面"
        ' The sort button caption shows the current NowIndex value in brackets.
        Cmd1(3).Text = "排序[" & NowIndex & "]"

        TextC0(0).Text = "艾克編號"
        TextC0(1).Text = "原廠編號"
        TextC0(2).Text = "訂單號"
        TextC0(3).Text = "筆號"
        TextC0(4).Text = "下單日"
        TextC0(5).Text = "數量"
        TextC0(6).Text = "單價"
        TextC0(7).Text = "客戶"
        TextC0(8).Text = "簡名"
        TextC0(9).Text = "國家"
        TextC0(10).Text = "品名"

        ' On the first display the page starts at the first row and BeginShow is cleared, so later
        ' calls restore the saved position instead.
        If BeginShow = "Y" Then
            RsOdst.MoveFirst()
            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Several rows can share an IndexField value, so the key alone does not fix the row;
            ' ITMREC tells them apart.
            RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                If RsOdst.Fields("ITMREC").Value <> StatuBeginRecNo Then
                    YBY = True
                    ' Walks forward through rows with the saved key until the saved ITMREC turns
                    ' up. Leaving the run of equal keys or reaching EOF ends the walk with YBY
                    ' still True.
                    Do While YBY
                        If RsOdst.Fields("ITMREC").Value = StatuBeginRecNo And RsOdst.Fields(IndexField).Value = StatuPageBeginItem Then
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        ElseIf RsOdst.Fields(IndexField).Value <> StatuPageBeginItem Then
                            Exit Do
                        End If
                        RsOdst.MoveNext()
                        If RsOdst.EOF Then Exit Do
                    Loop
                    ' If the saved ITMREC is gone, the page starts at the first row with the saved key.
                    If YBY Then
                        RsOdst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                        StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                        YBY = False
                    End If
                End If
            Else
                ' The saved key no longer exists, so the page restarts at the first row and both
                ' saved values are replaced.
                RsOdst.MoveFirst()
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
            End If

        End If


        ' Copies the page-start row into TextC1. Boxes 11 to 13 get PINBR, OURNBR and FCTYNBR,
        ' which have no header set in this method. The price box joins the trimmed PSTA with UP.
        TextC1(0).Text = RsOdst.Fields("OURNB2").Value
        TextC1(2).Text = RsOdst.Fields("PINUMBER").Value
        TextC1(3).Text = RsOdst.Fields("ORCN").Value
        TextC1(4).Text = RsOdst.Fields("NODRDTE").Value
        TextC1(5).Text = RsOdst.Fields("QTY").Value
        TextC1(6).Text = Trim(RsOdst.Fields("PSTA").Value) & RsOdst.Fields("UP").Value
        TextC1(7).Text = RsOdst.Fields("CSTM").Value
        TextC1(8).Text = RsOdst.Fields("CSTMSNME").Value
        TextC1(9).Text = RsOdst.Fields("COUNTRY").Value
        TextC1(10).Text = RsOdst.Fields("DES1").Value
        TextC1(12).Text = RsOdst.Fields("OURNBR").Value
        TextC1(11).Text = RsOdst.Fields("PINBR").Value
        TextC1(1).Text = RsOdst.Fields("NBR").Value
        TextC1(13).Text = RsOdst.Fields("FCTYNBR").Value
        ' Looks one row ahead to set the page end, which is normally the row after the shown one.
        ' At the last row the cursor steps back, so the end is the shown row itself. It then moves
        ' forward again, leaving the recordset at EOF, and CC is set to 16.
        RsOdst.MoveNext()
        If RsOdst.EOF = True Then
            RsOdst.MovePrevious()
            StatuPageEndItem = RsOdst.Fields(IndexField).Value
            StatuEndRecNo = RsOdst.Fields("ITMREC").Value
            RsOdst.MoveNext()
            CC = 16
        Else
            StatuPageEndItem = RsOdst.Fields(IndexField).Value
            StatuEndRecNo = RsOdst.Fields("ITMREC").Value
        End If

        ' Puts the status label across the bottom, 6800 units down, with the 10-character entry
        ' box Text1(2) placed right after it and given focus.
        Label1(2).Visible = True
        Label1(2).Top = ScrRate * 6800
        Label1(2).Left = ScrRate2 * 0
        Label1(2).Height = ScrRate * 300
        Label1(2).Width = ScrRate2 * 5500
        Label1(2).Text = "成交記錄已調出如上, 你可於右邊的報價欄更改價錢 !! "
        Text1(2).Visible = True
        Text1(2).Top = Label1(2).Top
        Text1(2).Left = Label1(2).Left + Label1(2).Width
        Text1(2).Height = Label1(2).Height
        Text1(2).Width = ScrRate2 * 1100
        Text1(2).MaxLength = 10
        Text1(2).Focus()

    End Sub

End Class
