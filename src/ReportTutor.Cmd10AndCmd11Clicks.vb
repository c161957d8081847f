' Two buttons page a data grid backward and forward through ADO recordsets. The view names in
' TxtR1Show and TxtROrTextC choose the recordset and its index. Each handler requeries that
' recordset, seeks a remembered key and moves the cursor to the first record of the new page. It
' stores that record's key, plus its ITMREC for status views, in the page-begin fields, then
' clears DGd1 and calls the matching show routine to refill it. Cmd10 steps back up to 15 records
' from the current page start, while Cmd11 starts at or just after the remembered page-end record.
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.IO.File
Imports System.Data.OleDb


Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index-key value of the first record on the current status page. Both handlers rewrite it
    ''' just before calling a status show routine, so it must hold a value that Seek can find under
    ''' the index named by IndexName.
    ''' </summary>
    Dim StatuPageBeginItem As String
    ''' <summary>
    ''' Key value of the last record on the current status page, which Cmd11 seeks to find where the
    ''' next page begins.
    ''' </summary>
    Dim StatuPageEndItem As String
    ''' <summary>
    ''' ITMREC values that pick one record among several sharing the same key, because Seek with its
    ''' default option stops on the first match only. The code compares them with the ITMREC field,
    ''' so they hold field values, not grid row positions.
    ''' </summary>
    Dim StatuBeginRecNo, StatuEndRecNo As Double
    ''' <summary>
    ''' Loop flag for Cmd10's status scans. It is declared with no type, so it is an Object holding
    ''' a Boolean here.
    ''' </summary>
    Dim YBY1


    ''' <summary>
    ''' Moves to the previous page. It finds the record that began the current page and walks back
    ''' up to 15 records, stopping at the first record of the recordset.
    ''' </summary>
    Private Sub Cmd10_Click1(sender As System.Object, e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                ' Requery picks up rows changed since the last show. Index is set before Seek
                ' because Seek searches on the current index.
                RsQtst.Requery()
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageBeginItem)
                ' With the default Seek option, a key that is not found leaves the cursor at EOF,
                ' and the Else branch then falls back to the first record.
                If RsQtst.EOF = False Then
                    YBY1 = True
                    Do While YBY1 = True
                        ' The test checks both key and ITMREC so the scan stops at the exact
                        ' record that began the page, not just the first duplicate of its key.
                        ' Example: keys A(rec 7) and A(rec 9). If the page began at rec 9, Seek
                        ' lands on rec 7, fails this test, takes MoveNext below and then matches.
                        If RsQtst.EOF = False AndAlso (RsQtst.Fields(IndexField).Value = StatuPageBeginItem And
                            RsQtst.Fields("ITMREC").Value = StatuBeginRecNo) Then
                            DD = 1
                            ' Steps back one record at a time, at most 15 times, so if the page
                            ' began at the 40th record the new start is the 25th. If BOF is hit
                            ' after 6 steps, MoveNext returns to the first record and the loop
                            ' ends there.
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
                            ' Both key and ITMREC of the landing record are saved so the next
                            ' click can find this exact row again.
                            StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            YBY1 = False
                            Exit Do
                        Else
                            ' Reached when the scan runs past the matching key or off the end,
                            ' meaning no duplicate carries StatuBeginRecNo. It re-seeks the first
                            ' row with that key and pages back from there instead.
                            If RsQtst.EOF OrElse RsQtst.Fields(IndexField).Value <> StatuPageBeginItem Then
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
                                ' Same key but a different ITMREC, so the scan tries the next
                                ' duplicate.
                                RsQtst.MoveNext()
                            End If
                        End If
                    Loop
                Else
                    ' The begin key is gone, so paging restarts at the first record.
                    RsQtst.MoveFirst()
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                LQtStatuItemShow()
            End If
            ' Same scan as the QTSTATU block, run on RsOdst and refilled by LOdStatuItemShow.
            If TxtROrTextC = "ODSTATU" Then
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageBeginItem)
                If RsOdst.EOF = False Then
                    YBY1 = True
                    Do While YBY1 = True
                        If RsOdst.EOF = False AndAlso (RsOdst.Fields(IndexField).Value = StatuPageBeginItem And
                            RsOdst.Fields("ITMREC").Value = StatuBeginRecNo) Then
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
                            If RsOdst.EOF OrElse RsOdst.Fields(IndexField).Value <> StatuPageBeginItem Then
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
                LOdStatuItemShow()
            End If
        Else
            ' Views that are not status views page by a single key with no ITMREC tie-break:
            ' PINUMBER on Rs2 here, and ITMREC on Rs1 below.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PageBeginItem)
                ' Same walk back of up to 15 records. If PageBeginItem is not found, a message is
                ' shown and the page start keeps its old value before the grid is refilled.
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
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                PiQtRcdShow()
            End If
            ' Amount views page Rs1 by ITMREC in the same way.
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
                LodrQtItemShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next page by finding the last record of the current page and making the record
    ''' after it the new page start.
    ''' </summary>
    Private Sub Cmd11_Click1(sender As System.Object, e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                RsQtst.Requery()
                RsQtst.Index = IndexName
                RsQtst.Seek(StatuPageEndItem)
                If RsQtst.EOF = False Then
                    YBY = True
                    Do While YBY = True
                        ' Same key-plus-ITMREC match as in Cmd10, here against the page-end
                        ' record.
                        If RsQtst.EOF = False AndAlso (RsQtst.Fields(IndexField).Value = StatuPageEndItem And
                            RsQtst.Fields("ITMREC").Value = StatuEndRecNo) Then
                            RsQtst.MoveNext()
                            ' The end record is followed by another row, and that row starts the
                            ' next page.
                            If RsQtst.EOF = False Then
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            Else
                                ' The end record is the last row. From EOF the first MovePrevious
                                ' lands on the last row and two more reach the third from last, so
                                ' the page starts three rows from the end. Example: with 50 rows
                                ' the new start is row 48. With fewer than three rows BOF is hit
                                ' and MoveFirst starts at row 1.
                                RsQtst.MovePrevious()
                                RsQtst.MovePrevious()
                                RsQtst.MovePrevious()
                                If RsQtst.BOF Then RsQtst.MoveFirst()
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            End If
                            YBY = False
                            Exit Do
                        Else
                            ' No duplicate of the end key carries StatuEndRecNo, so the next page
                            ' begins at the first row with that key.
                            If RsQtst.EOF OrElse RsQtst.Fields(IndexField).Value <> StatuPageEndItem Then
                                RsQtst.Seek(StatuPageEndItem)
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY = False
                                Exit Do
                            Else
                                ' Same key but a different ITMREC, so the scan checks the next
                                ' duplicate.
                                RsQtst.MoveNext()
                            End If
                        End If
                    Loop
                Else
                    ' The end key is not found, so paging starts over at the first record.
                    RsQtst.MoveFirst()
                    StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                    StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                End If
                DGd1.Rows.Clear()
                LQtStatuItemShow()
            End If
            ' Same forward scan as the QTSTATU block, run on RsOdst and refilled by
            ' LOdStatuItemShow.
            If TxtROrTextC = "ODSTATU" Then
                RsOdst.Requery()
                RsOdst.Index = IndexName
                RsOdst.Seek(StatuPageEndItem)
                If RsOdst.EOF = False Then
                    YBY = True
                    Do While YBY = True
                        If RsOdst.EOF = False AndAlso (RsOdst.Fields(IndexField).Value = StatuPageEndItem And
                            RsOdst.Fields("ITMREC").Value = StatuEndRecNo) Then
                            RsOdst.MoveNext()
                            If RsOdst.EOF = False Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            Else
                                RsOdst.MovePrevious()
                                RsOdst.MovePrevious()
                                RsOdst.MovePrevious()
                                If RsOdst.BOF Then RsOdst.MoveFirst()
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            End If
                            YBY = False
                            Exit Do
                        Else
                            If RsOdst.EOF OrElse RsOdst.Fields(IndexField).Value <> StatuPageEndItem Then
                                RsOdst.Seek(StatuPageEndItem)
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                YBY = False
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
                LOdStatuItemShow()
            End If
        Else
            ' The next page starts at PageEndItem itself when Seek finds it. Otherwise the start
            ' stays unchanged, and unlike Cmd10 no message is shown.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(PageEndItem)
                If Rs2.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                PiQtRcdShow()
            End If
            ' Same rule for the amount views on Rs1 keyed by ITMREC.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PageEndItem)
                If Rs1.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                DGd1.Rows.Clear()
                LodrQtItemShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two-click handler for the record view. When DD1 is "1", a click sets DD1 to "2", resets
    ''' TextFlash and names the flashing object, then restarts Timer1. Any later click clears the
    ''' flash object and, while DD1 is still "2", runs RcrdItemSeek. Nothing happens unless every
    ''' nested condition holds.
    ''' </summary>
    Private Sub Cmd12_MouseClickOLD(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        If TxtR1Show = "ODQTRCD" Then
            If NETORSIN = "BIG" Then
                If ExpBrarorexA.TutorStatus = "Y" Then
                    If ExpBrarorexA.ShowOrNo01 = "1" Then
                        If DD1 = "1" Then
                            DD1 = "2"
                            TextFlash.Text = "0"
                            ExpBrarorexA.FlashObj = "RCDCMD2MOUSEENTER"
                            ' Disabling the timer before Start makes the 500 ms countdown begin
                            ' again from zero, even if the timer was already running.
                            Timer1.Enabled = False
                            Timer1.Interval = 500
                            Timer1.Start()
                        Else
                            ' Clearing FlashObj on the second click ends the flash named by the
                            ' first click.
                            ExpBrarorexA.FlashObj = ""
                            If DD1 = "2" Then
                                RcrdItemSeek()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
