' Handles paging and keyed lookup for a form that lists records from ADODB recordsets one page at
' a time. The form-level Para (for the buttons) and TxtR1Show (for the PageUpSub, PageDownSub and
' SeekItemSub entry points) choose the active list, which recordset is used (Rs1 or RsAuto), which
' key field is read, and which show routine is called afterwards. PageBeginItem and PageEndItem
' hold the key values at the page edges; paging moves them by calling Seek on the recordset and
' then calls the matching show routine. Seek depends on the recordset's Index already being set to
' the field whose values these keys hold. Clicking a grid row or pressing Cmd12 starts a keyed
' search instead.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key value of the first item on the current page; each page-up or page-down Seek here starts
    ''' from this key or from PageEndItem.
    ''' </summary>
    Dim PageBeginItem As String
    ''' <summary>
    ''' Key value that ends the current page; page-down makes it the next start key when Seek can
    ''' still find it.
    ''' </summary>
    Dim PageEndItem As String
    ''' <summary>
    ''' Takes the key from the clicked row. In FALIST with the SNME index, the key is in the second
    ''' column (index 1); in every other case it is in the first. A blank key leaves the form
    ''' unchanged.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        If Para = "FALIST" Then
            If Rs1.Index = "SNME" Then
                TxtNbr0.Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                    Exit Sub
                End If
                Call CsFaListItemSeek()
            Else
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                    Exit Sub
                End If
                Call CsFaListItemSeek()
            End If
        Else
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) = "" Then
                Exit Sub
            End If
            Call CsFaListItemSeek()
        End If
    End Sub
    Private Sub TxtR1_Click(ByVal Index As Integer)
    End Sub
    Private Sub TxtR1_KeyDown(ByVal Index As Integer, ByVal KeyCode As Integer, ByVal Shift As Integer)
    End Sub
    ''' <summary>
    ''' Page-up for the entry points driven by TxtR1Show: seeks the current start key, steps back up
    ''' to fifteen records taking each one's key as the new start, and stops on the first record if
    ''' the beginning is reached sooner.
    ''' </summary>
    Sub PageUpSub()
        If TxtR1Show = "CSLIST" Then
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                DD = 1
                ' Example: starting on the 20th record in index order, fifteen MovePrevious calls
                ' end on the 5th, whose key becomes PageBeginItem. Starting on the 7th, six steps
                ' reach the 1st, the seventh hits BOF, and the branch below moves back onto the
                ' 1st.
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = DD + 1
                    Else
                        ' After MovePrevious past the first record the cursor sits at BOF with no
                        ' current row, so reading a field there would fail; MoveNext puts it back
                        ' on the first record before its key is read.
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' Seek found no record matching the start key, so the start key is left as it was
                ' and the same page is drawn again.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call CsListItemShow()
        End If
        If TxtR1Show = "FALIST" Then
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        ' This branch reads the key field that matches the active index.
                        PageBeginItem = Rs1.Fields(If(Rs1.Index = "SNME", "SNME", "CODE")).Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields(If(Rs1.Index = "SNME", "SNME", "CODE")).Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call FctyListItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Page-down: if the current end key still exists, it becomes the new start key; if Seek finds
    ''' no match, the start key stays as it was and the page is redrawn unchanged.
    ''' </summary>
    Sub PageDownSub()
        If TxtR1Show = "CSLIST" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call CsListItemShow()
        End If
        If TxtR1Show = "FALIST" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call FctyListItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Both modes go to the same prompt routine, which branches on TxtR1Show itself.
    ''' </summary>
    Sub SeekItemSub()
        If TxtR1Show = "CSLIST" Then
            Call CsFaKeyF2Seek()
        End If
        If TxtR1Show = "FALIST" Then
            Call CsFaKeyF2Seek()
        End If
    End Sub
    ''' <summary>
    ''' Shows a prompt label and the TxtNbr4 input box on one row, scaled by ScrRate vertically and
    ''' ScrRate2 horizontally. The box is cleared and focused for typing, and MaxLength caps the key
    ''' at 14 characters for customer short names and 8 for factory codes.
    ''' </summary>
    Sub CsFaKeyF2Seek()
        If TxtR1Show = "CSLIST" Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = (300) * (ScrRate)
            LblNbr1.Left = 0 * ScrRate2
            LblNbr1.Height = (300) * (ScrRate)
            LblNbr1.Width = (6500) * (ScrRate2)
            ' The prompt asks for a customer short name followed by ENTER.
            LblNbr1.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = (300) * (ScrRate)
            TxtNbr4.Left = 6500 * ScrRate2
            TxtNbr4.Height = (300) * (ScrRate)
            TxtNbr4.Width = (2000) * (ScrRate2)
            TxtNbr4.Text = ""
            TxtNbr4.MaxLength = 14
            TxtNbr4.Focus()
        End If
        If TxtR1Show = "FALIST" Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = (300) * (ScrRate)
            LblNbr1.Left = 0 * ScrRate2
            LblNbr1.Height = (300) * (ScrRate)
            LblNbr1.Width = (6500) * (ScrRate2)
            ' The prompt asks for a factory code followed by ENTER.
            LblNbr1.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = (300) * (ScrRate)
            TxtNbr4.Left = 6500 * ScrRate2
            TxtNbr4.Height = (300) * (ScrRate)
            TxtNbr4.Width = (2000) * (ScrRate2)
            TxtNbr4.Text = ""
            TxtNbr4.MaxLength = 8
            TxtNbr4.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Page-up button for each Para mode. Every branch follows the PageUpSub stepping rule but
    ''' reads the key field that the mode's index uses: CODE, UNIT, SNME, SNME or CODE depending on
    ''' the active index, IndexField, or SASONBR.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If Para = "BIGCLASS" Then
            Rs1.Seek((PageBeginItem))
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("CODE").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("CODE").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call BigClassItemShow()
        End If
        If Para = "SETUNIT" Then
            Rs1.Seek((PageBeginItem))
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("UNIT").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("UNIT").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call UnitShow()
        End If
        ' NTUCSRMK shares the customer list's SNME key and its show routine.
        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
            Rs1.Seek((PageBeginItem))
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call CsListItemShow()
        End If
        If Para = "FALIST" Then
            Rs1.Seek((PageBeginItem))
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        If Rs1.Index = "SNME" Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            PageBeginItem = Rs1.Fields("CODE").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "SNME" Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            PageBeginItem = Rs1.Fields("CODE").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call FctyListItemShow()
        End If
        If Para = "FCTY" Then
            Rs1.Seek((PageBeginItem))
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        ' FCTY and ALL take the key field name from IndexField, so it must name
                        ' the field that the current index is built on; the next Seek looks this
                        ' value up in that index.
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call FctyItemShow()
        End If
        If Para = "ALL" Then
            ' ALL pages through RsAuto instead of Rs1, using the same step-back rule.
            RsAuto.Seek((PageBeginItem))
            If Not RsAuto.EOF Then
                DD = 1
                Do While DD <= 15
                    RsAuto.MovePrevious()
                    If Not RsAuto.BOF Then
                        PageBeginItem = RsAuto.Fields(IndexField).Value
                        DD = DD + 1
                    Else
                        RsAuto.MoveNext()
                        PageBeginItem = RsAuto.Fields(IndexField).Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            Call AllDataItemShow()
        End If
        If Para = "SASO" Then
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("SASONBR").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SASONBR").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' Unlike the other modes, a missing SASO start key redraws the page without any
                ' message.
                PageBeginItem = PageBeginItem
            End If
            Call SasoItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Page-down button: for most modes, the end key becomes the new start key when Seek still
    ''' finds it, and then the mode's show routine is called.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If Para = "BIGCLASS" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call BigClassItemShow()
        End If
        If Para = "SETUNIT" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call UnitShow()
        End If
        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call CsListItemShow()
        End If
        If Para = "FALIST" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call FctyListItemShow()
        End If
        ' Untyped, so it is an Object under Option Strict Off; it serves only as the loop flag in
        ' the FCTY and ALL branches.
        Dim CHK
        If Para = "FCTY" Then
            ' When the start and end keys are equal, copying one to the other would show the same
            ' page again. The code therefore steps forward from the recordset's current position
            ' to the first record with a different key and uses that as the end key.
            If PageEndItem = PageBeginItem Then
                CHK = True
                Do While CHK
                    Rs1.MoveNext()
                    If Not Rs1.EOF Then
                        If Rs1.Fields(IndexField).Value <> PageEndItem Then
                            PageEndItem = Rs1.Fields(IndexField).Value
                            CHK = False
                        End If
                    Else
                        ' Reaching EOF means no later key exists. After a message that this is
                        ' already the last record, the cursor returns to the first record and the
                        ' end key is reset to the start key, so the page stays where it is.
                        MsgBox("已經到最後筆了 !!!!")
                        Rs1.MoveFirst()
                        PageEndItem = PageBeginItem
                        CHK = False
                    End If
                Loop
            End If
            ' Requery runs the recordset's query again so the Seek below searches current data.
            ' Requery also moves the cursor, which is why the position is found again by Seek
            ' rather than kept from the loop above.
            Rs1.Requery()
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call FctyItemShow()

        End If
        If Para = "ALL" Then
            ' Same equal-key step-forward as the FCTY branch, applied to RsAuto.
            If PageEndItem = PageBeginItem Then
                CHK = True
                Do While CHK
                    RsAuto.MoveNext()
                    If Not RsAuto.EOF Then
                        If RsAuto.Fields(IndexField).Value <> PageEndItem Then
                            PageEndItem = RsAuto.Fields(IndexField).Value
                            CHK = False
                        End If
                    Else
                        MsgBox("已經到最後筆了 !!!!")
                        RsAuto.MoveFirst()
                        PageEndItem = PageBeginItem
                        CHK = False
                    End If
                Loop
            End If
            RsAuto.Requery()
            RsAuto.Seek(PageEndItem)
            If Not RsAuto.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call AllDataItemShow()
        End If
        If Para = "SASO" Then
            Rs1.Seek(PageEndItem)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            Call SasoItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Starts the keyed search for the active mode; BIGCLASS has no branch here, so this button
    ''' does nothing in that mode.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If Para = "SETUNIT" Then
            Call CsSnmeSeek()
        End If
        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
            ' CmdHelp is hidden before the customer short-name search begins.
            CmdHelp.Visible = False
            Call CsSnmeSeek()
        End If
        If Para = "FALIST" Then
            Call FctyCodeSeek()
        End If
        If Para = "FCTY" Then
            Call FctyNbrSeek()
        End If
        If Para = "ALL" Then
            Call AllDataNbrSeek()
        End If
        If Para = "SASO" Then
            Call SasoItemSeek()
        End If
    End Sub
End Class
