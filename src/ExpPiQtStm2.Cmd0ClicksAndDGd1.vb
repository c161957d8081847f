' Drives the item list of a quotation or order-item screen. Clicking a grid row either loads the
' chosen record or item, or, when reordering is switched on, opens a prompt for moving that item
' to a new position. Pressing Enter in that prompt renumbers the ITMREC field of Rs1 and redraws
' the list. The command buttons set Para2 and OperMode to choose add, amend, delete, insert, print
' or export for the current Para (OD… for orders, QT… for quotations), then redraw or hand over to
' another form. FromRec must be set by a row click before the Enter handler reads it.
Imports System.Text
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown

    Dim T2 As Integer
    ''' <summary>
    ''' Set to "NOTZERO" by the delete and insert buttons when any item line has a shipped quantity
    ''' above zero.
    ''' </summary>
    Dim VOTP1 As Object
    Dim WkTrns As String
    ''' <summary>
    ''' When this is "Y", a grid click on an item starts a move instead of loading the item.
    ''' </summary>
    Dim ChangeItemOrder As Object
    ''' <summary>
    ''' FromRec holds the item number being moved, taken as text from the grid. ToRec holds the
    ''' target position from NumericUpDown1.
    ''' </summary>
    Dim FromRec As Object
    Dim ToRec As Object
    ''' <summary>
    ''' Running counter used when ITMREC is rewritten as 1, 2, 3… in index order.
    ''' </summary>
    Dim ChgBgnRec As Object

    Public Sub TxtRMouseMove()
        Dim ColumnNow As Double = ShowColum
        Dim TxtR1Point As Double
        TxtR1Point = 0
ContRec:
        If TxtR1Point <= ColumnNow Then

            If T2 = 1 Then
            End If
            If T2 = 2 Then
            End If
            If T2 = 3 Then
            End If
            If T2 = 4 Then
            End If
            If T2 = 5 Then
            End If
            If T2 = 6 Then

            End If
            If T2 = 7 Then

            End If
            If T2 = 8 Then

            End If
            If T2 = 9 Then

            End If
            If T2 = 10 Then

            End If
            If T2 = 11 Then

            End If
            If T2 = 12 Then

            End If
            If T2 = 13 Then

            End If
            If T2 = 14 Then

            End If
            If T2 = 15 Then

            End If

            TxtR1Point = TxtR1Point + 1
            GoTo ContRec
        End If

    End Sub

    ''' <summary>
    ''' Column 0 of the clicked row holds the key used for loading. A blank key does nothing, and
    ''' the grid is cleared before each load so the loader refills it.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If VB.Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        Else
            ' In item screens the same click either starts a reorder or loads the item, depending
            ' on ChangeItemOrder.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                If ChangeItemOrder = "Y" Then
                    Text4100.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                    FromRec = CStr(DGd1.Item(0, DGd1.CurrentRow.Index).Value)
                    PiQtItemChange()
                Else
                    TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                    If VB.Trim(TxtNbr0.Text) <> "" Then
                        DGd1.Rows.Clear()
                        LodQtItemSeek()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a prompt asking which position the item should go to. The label and spinner are sized
    ''' through the ScrRate (vertical) and ScrRate2 (horizontal) scale factors, and the spinner sits
    ''' just right of the label at the same height. Its range of 1 to RecordCount keeps the target
    ''' inside the current item count. Focus goes to the spinner so that Enter reaches
    ''' NumericUpDown1_KeyDown.
    ''' </summary>
    Public Sub PiQtItemChange()
        Label21.Visible = True
        Label21.Top = Me.Top + ScrRate * 200
        Label21.Left = ScrRate2 * 500
        Label21.Height = ScrRate * 300
        Label21.Width = ScrRate2 * 1000
        Label21.Text = "要從第 " & Text4100.Text & " 移到第幾筆 "
        NumericUpDown1.Visible = True
        NumericUpDown1.Value = Text4100.Text
        NumericUpDown1.Maximum = Rs1.RecordCount
        NumericUpDown1.Minimum = 1
        NumericUpDown1.Top = Label21.Top
        NumericUpDown1.Left = Label21.Left + Label21.Width
        NumericUpDown1.Height = Label21.Height
        NumericUpDown1.Width = ScrRate2 * 500
        NumericUpDown1.Focus()
    End Sub


    ''' <summary>
    ''' Only Enter acts. Choosing the item's current position just closes the prompt without
    ''' touching the data.
    ''' </summary>
    Private Sub NumericUpDown1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NumericUpDown1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ToRec = NumericUpDown1.Value
            If ToRec = FromRec Then
                Label21.Visible = False
                NumericUpDown1.Visible = False
                Exit Sub
            End If
            ' First pass: ITMREC is rewritten as 1..N in index order so that every position is
            ' unique and gap-free, which lets FromRec and ToRec be used directly as positions by
            ' Seek.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            ChgBgnRec = 1
            Do Until Rs1.EOF
                Rs1.Fields("ITMREC").Value = ChgBgnRec
                Rs1.Update()
                Rs1.MoveNext()
                ChgBgnRec = ChgBgnRec + 1
            Loop
            ' Moving a line up: the lines from ToRec to FromRec-1 each move one place down, and the
            ' moved line then takes ToRec.
            If ToRec < FromRec Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(FromRec)
                If Rs1.EOF = False Then
                    ' The moved row is kept by bookmark because, once its neighbour is renumbered
                    ' to FromRec, a Seek on FromRec could land on either row.
                    Dim MovedMark As Object = Rs1.Bookmark
                    ' Walks downward from FromRec-1 so that a value just written (ShiftRec+1) is
                    ' never sought again. For FromRec=4 and ToRec=2, row 3 becomes 4, then row 2
                    ' becomes 3, and the moved row becomes 2.
                    For ShiftRec As Integer = CInt(FromRec) - 1 To CInt(ToRec) Step -1
                        Rs1.Seek(ShiftRec)
                        If Rs1.EOF = False Then
                            Rs1.Fields("ITMREC").Value = ShiftRec + 1
                            Rs1.Update()
                        End If
                    Next
                    Rs1.Bookmark = MovedMark
                    Rs1.Fields("ITMREC").Value = ToRec
                    Rs1.Update()
                End If
                ' Final pass writes 1..N again in index order and redraws the list. GG1 is left
                ' holding the NBR of the last row visited.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                ChgBgnRec = 1
                Do Until Rs1.EOF
                    GG1 = Rs1.Fields("NBR").Value
                    Rs1.Fields("ITMREC").Value = ChgBgnRec
                    Rs1.Update()
                    Rs1.MoveNext()
                    ChgBgnRec = ChgBgnRec + 1
                Loop
                BeginShow = "Y"
                LodrQtItemShow()
                Exit Sub
            End If
            ' Moving a line down mirrors the upward case: the lines from FromRec+1 to ToRec each
            ' move one place up, and the moved line then takes ToRec.
            If ToRec > FromRec Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(FromRec)
                If Rs1.EOF = False Then
                    Dim MovedMark As Object = Rs1.Bookmark
                    ' Walks upward so that each write (ShiftRec-1) goes to a value already passed.
                    ' For FromRec=2 and ToRec=4, row 3 becomes 2, then row 4 becomes 3, and the
                    ' moved row becomes 4.
                    For ShiftRec As Integer = CInt(FromRec) + 1 To CInt(ToRec)
                        Rs1.Seek(ShiftRec)
                        If Rs1.EOF = False Then
                            Rs1.Fields("ITMREC").Value = ShiftRec - 1
                            Rs1.Update()
                        End If
                    Next
                    Rs1.Bookmark = MovedMark
                    Rs1.Fields("ITMREC").Value = ToRec
                    Rs1.Update()
                End If
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveFirst()
                ChgBgnRec = 1
                Do Until Rs1.EOF
                    GG1 = Rs1.Fields("NBR").Value
                    Rs1.Fields("ITMREC").Value = ChgBgnRec
                    Rs1.Update()
                    Rs1.MoveNext()
                    ChgBgnRec = ChgBgnRec + 1
                Loop
                BeginShow = "Y"
                LodrQtItemShow()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub DGd1_CellMouseUpOLD(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Dim sb As New StringBuilder()
            sb.AppendFormat("{0} = {1}", "ColumnIndex", e.ColumnIndex)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "RowIndex", e.RowIndex)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "Button", e.Button)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "Clicks", e.Clicks)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "X", e.X)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "Y", e.Y)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "Delta", e.Delta)
            sb.AppendLine()
            sb.AppendFormat("{0} = {1}", "Location", e.Location)
            sb.AppendLine()
            MessageBox.Show(sb.ToString(), "CellMouseUp Event")
        End If
    End Sub

    ''' <summary>
    ''' Add: Rs1 is positioned on the highest-numbered item by ITMREC before LOdrQtNbrAdd runs. It
    ''' acts only in the order and quotation amend modes.
    ''' </summary>
    Private Sub Cmd00_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        CSDO = ""
        ALLDO = ""

        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "AD"
            OperMode = "AD"
            ControlHide()
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            LOdrQtNbrAdd()
        End If
    End Sub

    ''' <summary>
    ''' Amend: switches to AM mode and redraws the list with BeginShow "Y".
    ''' </summary>
    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "AM"
            OperMode = "AM"
            BeginShow = "Y"
            LodrQtItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Delete. For orders, every line is scanned for TSHQTY above zero, and one shipped line is
    ''' enough to refuse the delete with a message and fall back to AM mode. Quotation modes go
    ''' straight to DL. The BOF-and-EOF test skips MoveFirst on an empty recordset. The list is
    ''' redrawn whatever Para holds.
    ''' </summary>
    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        CSDO = ""
        ALLDO = ""
        If Para = "ODAD" Or Para = "ODAM" Then
            VOTP1 = ""
            If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
            While Rs1.EOF = False
                If Rs1.Fields("TSHQTY").Value > 0 Then
                    VOTP1 = "NOTZERO"
                    Exit While
                End If
                Rs1.MoveNext()
            End While

            If VOTP1 = "NOTZERO" Then
                MsgBox("此張訂單已經有出過貨了 !!  不能刪項了 !!")
                Para2 = "AM"
                OperMode = "AM"
                BeginShow = "N"
            Else
                Para2 = "DL"
                OperMode = "DL"
                BeginShow = "N"
            End If
        End If
        If Para = "QTAD" Or Para = "QTAM" Then
            Para2 = "DL"
            OperMode = "DL"
            BeginShow = "N"
        End If
        LodrQtItemShow()
    End Sub

    ''' <summary>
    ''' Insert uses the same shipped-quantity check as delete, with IN as the allowed mode. The
    ''' whole handler runs only for ODAM or QTAM.
    ''' </summary>
    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        CSDO = ""
        ALLDO = ""

        If Para = "ODAM" Or Para = "QTAM" Then
            If Para = "ODAD" Or Para = "ODAM" Then
                VOTP1 = ""
                Rs1.MoveFirst()
                While Rs1.EOF = False
                    If Rs1.Fields("TSHQTY").Value > 0 Then
                        VOTP1 = "NOTZERO"
                        Exit While
                    End If
                    Rs1.MoveNext()
                End While
                If VOTP1 = "NOTZERO" Then
                    MsgBox("此張訂單已經有出過貨了 !!  不能插項了 !!")
                    Para2 = "AM"
                    OperMode = "AM"
                    BeginShow = "N"
                Else
                    Para2 = "IN"
                    OperMode = "IN"
                    BeginShow = "N"
                End If
            End If
            If Para = "QTAD" Or Para = "QTAM" Then
                Para2 = "IN"
                OperMode = "IN"
                BeginShow = "N"
            End If
            LodrQtItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Print: PIQT and PRTFORM tell the print form whether to print an order (PI) or a quotation
    ''' (QT). This form closes before ExpPiQtPrt opens.
    ''' </summary>
    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        CSDO = ""
        ALLDO = ""

        If Para = "ODAM" Or Para = "QTAM" Then
            Para2 = "PR"
            OperMode = "PR"
            ScreenTurns = "1"
            If Para = "ODAM" Then
                PIQT = "PI"
                PRTFORM = "PIPRNT"
                Me.Close()
                ExpPiQtPrt.Show()
            End If
            If Para = "QTAM" Then
                PIQT = "QT"
                PRTFORM = "QTPRNT"
                Me.Close()
                ExpPiQtPrt.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Export works like print but opens ExpPiQtP with the EXCEL form names. When MAUT is "1" it
    ''' shows a message and stops.
    ''' </summary>
    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click
        CSDO = ""
        ALLDO = ""

        If Para = "ODAM" Or Para = "QTAM" Then
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
                Exit Sub
            End If
            If Para = "ODAM" Then
                PIQT = "PI"
                PRTFORM = "PIEXCEL"
                Me.Close()
                ExpPiQtP.Show()
            End If
            If Para = "QTAM" Then
                PIQT = "QT"
                PRTFORM = "QTEXCEL"
                Me.Close()
                ExpPiQtP.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out a range-delete prompt with two empty boxes: Text80 for the first item and Text81
    ''' for the last. A label tells the user to press PageDown once both are filled. Each box is
    ''' placed just right of its label, and focus starts in the first box.
    ''' </summary>
    Private Sub Cmd07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd07.Click
        Label30.Visible = True
        Label30.Left = ScrRate2 * 1250
        Label30.Top = ScrRate * 100
        Label30.Height = ScrRate * 300
        Label30.Width = ScrRate2 * 800
        Label30.Text = "從哪一筆刪"
        Text80.Visible = True
        Text80.Top = ScrRate * 100
        Text80.Left = Label30.Left + Label30.Width
        Text80.Height = ScrRate * 300
        Text80.Width = ScrRate2 * 1000
        Text80.Text = ""
        Label31.Visible = True
        Label31.Left = ScrRate2 * 4000
        Label31.Top = ScrRate * 100
        Label31.Height = ScrRate * 300
        Label31.Width = ScrRate2 * 800
        Label31.Text = "到那一筆"
        Text81.Visible = True
        Text81.Top = ScrRate * 100
        Text81.Left = Label31.Left + Label31.Width
        Text81.Height = ScrRate * 300
        Text81.Width = ScrRate2 * 1000
        Text81.Text = ""
        Label32.Visible = True
        Label32.Left = ScrRate2 * 7000
        Label32.Top = ScrRate * 50
        Label32.Height = ScrRate * 500
        Label32.Width = ScrRate2 * 1800
        Label32.Text = "輸好後按 PageDown 鍵 !"
        Text80.Focus()
    End Sub

    ''' <summary>
    ''' WkTrns and Para3 are set before WorkSheetItemFind is called.
    ''' </summary>
    Private Sub Cmd08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd08.Click
        WkTrns = "2"
        Para3 = "WK"
        Call WorkSheetItemFind()
        Exit Sub
    End Sub

End Class
