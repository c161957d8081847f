' Two button handlers on the quotation form. The first saves a factory price line for the current
' number: it updates or appends a row in Rs9, keyed by number plus factory code, and copies the
' price into the matching Rs8 row. It then closes that recordset and redraws the worksheet. The
' second moves the list grid back one page of up to 15 records, in the recordset chosen by the
' current view (TxtR1Show), then clears the grid and calls that view's fill routine. Paging state
' lives in form fields, so the handler starts from the top row stored there and rewrites it before
' redrawing.
Imports ADODB
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Dim BeginshowAuto
    ''' <summary>
    ''' Index key of the top row of the status page; together with StatuBeginRecNo it identifies
    ''' that row when several records share the same key.
    ''' </summary>
    Dim StatuPageBeginItem As String
    Dim StatuBeginRecNo As Double
    ''' <summary>
    ''' Loop flag for the duplicate-key scan; it is untyped, so it holds an Object that is compared
    ''' with True.
    ''' </summary>
    Dim YBY1

    ''' <summary>
    ''' Requery refreshes Rs9 before the seek on the compound NBRFCTY index, which uses the current
    ''' number and the factory code from Text80.
    ''' </summary>
    Private Sub Cmd09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd09.Click
        Rs9.Requery()
        Rs9.Index = "NBRFCTY"
        Rs9.Seek(New Object() {MNBR, Text80.Text}, SeekEnum.adSeekFirstEQ)
        ' For an existing row only the price changes, taken from Text83 and skipped when it is not
        ' numeric; nothing else on the row is touched.
        If Rs9.EOF = False Then
            If IsNumeric(Text83.Text) = True Then
                Rs9.Fields("NOWPRC").Value = Text83.Text
                Rs9.Update()
            End If
        Else
            ' For a new row every field is first given a blank value, so no field is left null.
            ' ADO type 202 is adVarWChar (variable-length Unicode text) and gets an empty string;
            ' every other type gets 0.
            Rs9.AddNew()
            For KI As Integer = 0 To Rs9.Fields.Count - 1
                If Rs9.Fields(KI).Type = 202 Then
                    Rs9.Fields(KI).Value = ""
                Else
                    Rs9.Fields(KI).Value = 0
                End If
            Next
            ' ITMREC takes the next value of the running counter WksRec, which is advanced in step
            ' so the next insert gets a higher number.
            Rs9.Fields("ITMREC").Value = WksRec + 1
            WksRec = WksRec + 1
            Rs9.Fields("NBR").Value = MNBR
            Rs9.Fields("OURNBR").Value = MON
            Rs9.Fields("PINBR").Value = Text12.Text
            Rs9.Fields("FCTYNBR").Value = Text13.Text
            Rs9.Fields("BRAND").Value = Text14.Text
            Rs9.Fields("MODELA").Value = Text15.Text
            Rs9.Fields("MODELB").Value = Text16.Text
            Rs9.Fields("YEA").Value = Text17.Text
            Rs9.Fields("UNIT").Value = Text86.Text
            Rs9.Fields("DES1").Value = Text121.Text
            Rs9.Fields("DES2").Value = Text122.Text
            Rs9.Fields("DES3").Value = Text123.Text
            Rs9.Fields("DES4").Value = Text124.Text
            Rs9.Fields("DES5").Value = Text125.Text
            Rs9.Fields("DES6").Value = Text126.Text
            Rs9.Fields("QNTY").Value = Text84.Text
            Rs9.Fields("PACK").Value = Text85.Text
            ' MEA is PACK divided by QNTY, set only when both are numeric and QNTY is not zero;
            ' for example PACK 120 and QNTY 10 give 12. Otherwise MEA keeps the 0 from the
            ' initialising loop.
            If IsNumeric(Text84.Text) = True And IsNumeric(Text85.Text) = True Then
                If Text84.Text <> 0 Then
                    Rs9.Fields("MEA").Value = Text85.Text / Text84.Text
                End If
            End If
            ' A new row takes its price from Text82, not Text83, and keeps 0 when that text is not
            ' numeric.
            If IsNumeric(Text82.Text) = True Then
                Rs9.Fields("NOWPRC").Value = Text82.Text
            End If
            Rs9.Update()
        End If
        ' MFA is set to the trimmed factory code before ConnFctyTbl is called, and Rs8 is used
        ' straight after that call.
        MFA = Trim(Text80.Text)
        Call ConnFctyTbl()
        Rs8.Requery()
        Rs8.Index = "NBR"
        ' The first Rs8 row matching this number on the NBR index gets the Text82 price; no row is
        ' added when none matches.
        Rs8.Seek(MNBR, SeekEnum.adSeekFirstEQ)
        If Rs8.EOF = False Then
            If IsNumeric(Text82.Text) = True Then
                Rs8.Fields("NOWPRC").Value = Text82.Text
                Rs8.Update()
            End If
        End If
        ' Rs8 is always closed and RsOp8 reset to "N"; Conn8 is closed as well unless GoVer is
        ' LOCAL or AZURE.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = "N"
        Else
            Rs8.Close()
            RsOp8 = "N"
        End If
        ' The worksheet is redrawn whether a row was updated, added or left unchanged.
        Call WorkSheetBaseShow()
    End Sub

    ''' <summary>
    ''' Status views (QTSTATU, ODSTATU) match on both key and ITMREC because their index can hold
    ''' duplicate keys; the other views seek on the key alone.
    ''' </summary>
    Private Sub Cmd10_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            ' TxtROrTextC picks the status recordset; if it names neither status, nothing is
            ' redrawn.
            If TxtROrTextC = "QTSTATU" Then
                RsQtst.Requery()
                RsQtst.Index = IndexName
                ' Seek with no option finds the first record whose index key equals
                ' StatuPageBeginItem, the ADO default adSeekFirstEQ.
                RsQtst.Seek(StatuPageBeginItem)
                If RsQtst.EOF = False Then
                    YBY1 = True
                    ' Walks forward through records sharing the key until one also has ITMREC
                    ' equal to StatuBeginRecNo. For example, if keys A, A, A carry ITMREC 4, 7 and
                    ' 9 and the page began at 9, it passes 4 and 7 and steps back from 9. If the
                    ' key changes or EOF comes first, it re-seeks the first A and steps back from
                    ' there.
                    Do While YBY1 = True
                        If RsQtst.EOF = False AndAlso (RsQtst.Fields(IndexField).Value = StatuPageBeginItem And RsQtst.Fields("ITMREC").Value = StatuBeginRecNo) Then
                            DD = 1
                            ' Moves back at most 15 records. On hitting BOF it moves forward again
                            ' to the first record and stops, so starting from the 6th record the
                            ' new top is the 1st.
                            Do While DD <= 15
                                RsQtst.MovePrevious()
                                If RsQtst.BOF = False Then
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    DD = DD + 1
                                Else
                                    RsQtst.MoveNext()
                                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                    DD = 16
                                    Exit Do
                                End If
                            Loop
                            ' The top-of-page key and record number are taken from wherever the
                            ' stepping stopped.
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            YBY1 = False
                            Exit Do
                        Else
                            If RsQtst.EOF = True OrElse RsQtst.Fields(IndexField).Value <> StatuPageBeginItem Then
                                RsQtst.Seek(StatuPageBeginItem)
                                DD = 1
                                Do While DD <= 15
                                    RsQtst.MovePrevious()
                                    If RsQtst.BOF = False Then
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        DD = DD + 1
                                    Else
                                        RsQtst.MoveNext()
                                        StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                        DD = 16
                                        Exit Do
                                    End If
                                Loop
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY1 = False
                                Exit Do
                            Else
                                ' Same key but a different ITMREC, so the scan moves on.
                                RsQtst.MoveNext()
                            End If
                        End If
                    Loop
                Else
                    ' When the key is not found, the page restarts at the first record in index
                    ' order.
                    RsQtst.MoveFirst()
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
                ' The grid is cleared before the fill routine redraws it from the new page start.
                DGd1.Rows.Clear()
                Call LQtStatuItemShow()
            End If
            ' Same paging steps as the quotation branch, applied to RsOdst.
            If TxtROrTextC = "ODSTATU" Then
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageBeginItem)
                If RsOdst.EOF = False Then
                    YBY1 = True
                    Do While YBY1 = True
                        If RsOdst.EOF = False AndAlso (RsOdst.Fields(IndexField).Value = StatuPageBeginItem And RsOdst.Fields("ITMREC").Value = StatuBeginRecNo) Then
                            DD = 1
                            Do While DD <= 15
                                RsOdst.MovePrevious()
                                If RsOdst.BOF = False Then
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    DD = DD + 1
                                Else
                                    RsOdst.MoveNext()
                                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                    DD = 16
                                    Exit Do
                                End If
                            Loop
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            YBY1 = False
                            Exit Do
                        Else
                            If RsOdst.EOF = True OrElse RsOdst.Fields(IndexField).Value <> StatuPageBeginItem Then
                                RsOdst.Seek(StatuPageBeginItem)
                                DD = 1
                                Do While DD <= 15
                                    RsOdst.MovePrevious()
                                    If RsOdst.BOF = False Then
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        DD = DD + 1
                                    Else
                                        RsOdst.MoveNext()
                                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                        DD = 16
                                        Exit Do
                                    End If
                                Loop
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                YBY1 = False
                                Exit Do
                            Else
                                RsOdst.MoveNext()
                            End If
                        End If
                    Loop
                Else
                    RsOdst.MoveFirst()
                    StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                    StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                Call LOdStatuItemShow()
            End If
        Else
            ' The non-status views have no record-number tie-break, so with duplicate keys the
            ' page steps back from the first of them.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PageBeginItem)
                If Rs2.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs2.MovePrevious()
                        If Rs2.BOF = False Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    ' When the key is not found a message is shown and PageBeginItem is kept, but
                    ' the grid is still cleared and redrawn.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                Call PiQtRcdShow()
            End If
            ' The amount views page over Rs1 by its ITMREC index.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PageBeginItem)
                If Rs1.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                Call LodrQtItemShow()
            End If
            ' The ALL view pages RsAuto by NBR and fills DGd9 rather than DGd1.
            If TxtR1Show = "ALL" Then
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                RsAuto.Seek(PageBeginItem)
                If RsAuto.EOF = False Then
                    DD = 1
                    Do While DD <= 15
                        RsAuto.MovePrevious()
                        If RsAuto.BOF = False Then
                            PageBeginItem = RsAuto.Fields("NBR").Value
                            DD = DD + 1
                        Else
                            RsAuto.MoveNext()
                            PageBeginItem = RsAuto.Fields("NBR").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                DGd9.Rows.Clear()
                ' BeginshowAuto is set to "N" just before LOdrQtNbrAdd is called.
                BeginshowAuto = "N"
                Call LOdrQtNbrAdd()
            End If
        End If
    End Sub
End Class
