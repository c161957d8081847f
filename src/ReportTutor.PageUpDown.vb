' Handles the navigation buttons and paging for a form that shows either status lists, item lists
' (ODAM/QTAM) or record lists (ODQTRCD), with the active view chosen by the TxtR1Show string.
' Cmd12 moves from a status or WKSBASE view back to an item view, and Cmd13 cycles the sort index
' of the active status recordset. PageUpSub, PageDownSub and SeekItemSub move the page anchor
' PageBeginItem through Rs1 or Rs2 and then call the matching show routine to redraw. All of them
' share form-level state, chiefly TxtR1Show, TxtROrTextC, StatuChkMark, PageBeginItem and
' PageEndItem. ADODB Seek works only on a recordset with an Index set, so Rs1 and Rs2 must be
' opened that way before paging.
Imports ADODB

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With TutorStatus Y or X the status view is reloaded through LodQtTextAdd2nd and TxtR1Show is
    ''' kept. Otherwise PIQT picks ODAM or QTAM and LodQtTextAdd runs. If PIQT is neither value,
    ''' TxtR1Show stays a status view.
    ''' </summary>
    Private Sub Cmd12_Click1(sender As Object, e As EventArgs) Handles Cmd12.Click
        If TxtR1Show = "QTSTATU" Or TxtR1Show = "ODSTATU" Then
            If TxtROrTextC = "QTSTATU" Then
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    TxtROrTextC = ""
                    ' Setting the mark to N stops the ODAM/QTAM block further down in this same
                    ' click from seeking. For example, with TutorStatus N and PIQT QT, TxtR1Show
                    ' becomes QTAM and the block below only clears the mark.
                    StatuChkMark = "N"
                    Call LodQtTextAdd2nd()
                Else
                    If PIQT = "PI" Then TxtR1Show = "ODAM"
                    If PIQT = "QT" Then TxtR1Show = "QTAM"
                    TxtROrTextC = ""
                    StatuChkMark = "N"
                    Call LodQtTextAdd()
                End If

            End If
            If TxtROrTextC = "ODSTATU" Then
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    TxtROrTextC = ""
                    StatuChkMark = "N"
                    Call LodQtTextAdd2nd()
                Else
                    If PIQT = "PI" Then TxtR1Show = "ODAM"
                    If PIQT = "QT" Then TxtR1Show = "QTAM"
                    TxtROrTextC = ""
                    StatuChkMark = "N"
                    Call LodQtTextAdd()
                End If

            End If
        End If
        If TxtR1Show = "ODQTRCD" Then Call RcrdItemSeek()
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            ' N means this click just switched views, so the mark is consumed instead of calling
            ' LodrQtItmrecSeek.
            If StatuChkMark = "N" Then
                StatuChkMark = ""
            Else
                Call LodrQtItmrecSeek()
            End If
        End If
        ' If Para is neither ODAM nor QTAM, TxtR1Show stays WKSBASE. The fields are still copied
        ' and LodQtTextAdd still runs.
        If TxtR1Show = "WKSBASE" Then
            If Para = "ODAM" Then
                TxtR1Show = "ODAM"
                BeginShow = "Y"
                ShowColum = 8
            End If
            If Para = "QTAM" Then
                TxtR1Show = "QTAM"
                BeginShow = "Y"
                ShowColum = 8
            End If
            StatuChkMark = ""
            Text112.Text = Text80.Text
            Text114.Text = Text82.Text
            Text111.Text = Text88.Text
            ' Text113 and Text114 are both filled from Text82.
            Text113.Text = Text82.Text
            Text116.Text = Text84.Text
            Text117.Text = Text85.Text
            Text115.Text = Text87.Text
            Text118.Text = Text818.Text
            Text119.Text = Text819.Text
            Text12.Text = Text822.Text
            Text13.Text = Text823.Text
            LodQtTextAdd()
        End If
    End Sub

    ''' <summary>
    ''' The sort order cycles CSTM to CNTY to DATE and back to CSTM on whichever status recordset
    ''' matches TxtROrTextC. NowIndex holds the label for the new order and IndexName mirrors the
    ''' new index. An index outside these three leaves everything unchanged.
    ''' </summary>
    Private Sub Cmd13_Click1(sender As Object, e As EventArgs) Handles Cmd13.Click
        If TxtROrTextC = "QTSTATU" Then
            If RsQtst.Index = "OURNB2CSTM" Then
                NowIndex = "編號-國家-日期"
                IndexField = "OURNB2"
                RsQtst.Requery()
                RsQtst.Index = "OURNB2CNTY"
                IndexName = "OURNB2CNTY"
                Call LQtStatuItemShow()
            Else
                If RsQtst.Index = "OURNB2CNTY" Then
                    NowIndex = "編號-日期"
                    IndexField = "OURNB2"
                    RsQtst.Requery()
                    RsQtst.Index = "OURNB2DATE"
                    IndexName = "OURNB2DATE"
                    Call LQtStatuItemShow()
                Else
                    If RsQtst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsQtst.Requery()
                        RsQtst.Index = "OURNB2CSTM"
                        Call LQtStatuItemShow()
                    End If
                End If
            End If
        End If
        If TxtROrTextC = "ODSTATU" Then
            If RsOdst.Index = "OURNB2CSTM" Then
                NowIndex = "編號-國家-日期"
                IndexField = "OURNB2"
                RsOdst.Requery()
                RsOdst.Index = "OURNB2CNTY"
                IndexName = "OURNB2CNTY"
                Call LOdStatuItemShow()
            Else
                If RsOdst.Index = "OURNB2CNTY" Then
                    NowIndex = "編號-日期"
                    IndexField = "OURNB2"
                    RsOdst.Requery()
                    RsOdst.Index = "OURNB2DATE"
                    IndexName = "OURNB2DATE"
                    Call LOdStatuItemShow()
                Else
                    If RsOdst.Index = "OURNB2DATE" Then
                        NowIndex = "編號-客戶-日期"
                        IndexField = "OURNB2"
                        IndexName = "OURNB2CSTM"
                        RsOdst.Requery()
                        RsOdst.Index = "OURNB2CSTM"
                        Call LOdStatuItemShow()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The recordset seeks the current page start, then steps back up to 15 records. If the page
    ''' starts at the 20th record in index order, the new start is the 5th. If it starts at the 8th,
    ''' BOF is hit and the start becomes the first record.
    ''' </summary>
    Public Sub PageUpSub()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF = False Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' At BOF the cursor returns to the first record so its field can be read.
                        ' DD=16 and Exit Do then end the loop.
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' When the anchor is not found, it stays as it is and the page is still redrawn.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call PiQtRcdShow()
        End If

        ' This is the same backward walk for the item views, using Rs1 and its ITMREC field.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then

            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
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
            Call LodrQtItemShow()

        End If
    End Sub

    ''' <summary>
    ''' PageEndItem becomes the new page start only if the seek finds it. Otherwise the start is
    ''' kept, with no message, unlike PageUpSub, and the page is redrawn either way.
    ''' </summary>
    Public Sub PageDownSub()
        If TxtR1Show = "ODQTRCD" Then

            Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call PiQtRcdShow()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then

            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call LodrQtItemShow()
        End If
    End Sub

    ''' <summary>
    ''' This sends the seek to the routine for the current view. Any other view does nothing.
    ''' </summary>
    Public Sub SeekItemSub()
        If TxtR1Show = "ODQTRCD" Then Call RcrdItemSeek()
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then Call LodrQtItmrecSeek()

    End Sub

End Class
