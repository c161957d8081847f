' Pages and seeks through the Rs1 recordset on its ITMREC index, with BgnItemRs1 holding the first
' item shown and PkItemChoose called after each move to redraw the grid. Each handler requeries
' Rs1, sets the index and seeks before changing BgnItemRs1. The print and Excel buttons close the
' recordsets and this form, then open another form.
Imports ADODB

Imports System
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.Common
Imports System.DirectoryServices
Imports ADOX
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Private Sub BtnRs1Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs1Up.Click
        ' Seek only works once an Index is set; the requery picks up current data first.
        Rs1.Requery(-1)
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            DD = 1
            ' Steps back up to 20 records, so a start at record 25 becomes record 5.
            While DD <= 20
                Rs1.MovePrevious()
                If Rs1.BOF = False Then
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = DD + 1
                Else
                    ' Hitting BOF (say after 3 steps) moves back to the first record and makes it
                    ' the start.
                    Rs1.MoveNext()
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = 21
                    Exit While
                End If
            End While
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        Call PkItemChoose()
    End Sub

    Private Sub BtnRs1Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs1Down.Click
        Rs1.Requery(-1)
        Rs1.Index = "ITMREC"
        Rs1.Seek(EndItemRs1, SeekEnum.adSeekFirstEQ)
        ' If EndItemRs1 is not found, the start stays where it was.
        If Rs1.EOF = False Then
            BgnItemRs1 = EndItemRs1
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        Call PkItemChoose()
    End Sub

    Private Sub TextRs1Seek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs1Seek.KeyDown
        ' Enter or PageDown seeks an exact match to the typed text; on no match the start is
        ' unchanged and a message is shown.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            Rs1.Requery(-1)
            Rs1.Index = "ITMREC"
            Rs1.Seek(TextRs1Seek.Text, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                Call PkItemChoose()
            Else
                MsgBox("沒有此序號 !!!!")
            End If
        End If
    End Sub


    Private Sub BtnPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrt.Click
        PINO = HeadPino
        PKNO = PKNO
        ' Recordsets are closed before this form closes and the next form opens.
        Call CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "B"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvPrt.Show()
    End Sub

    Private Sub BtnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExcel.Click
        PINO = HeadPino
        PKNO = PKNO
        Call CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "B"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvP.Show()
    End Sub

    Private Sub BtnChRs1Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnChRs1Size.Click
        ' Any value other than SMALL or BIG is left unchanged.
        If NowRs1Size = "SMALL" Then
            NowRs1Size = "BIG"
        ElseIf NowRs1Size = "BIG" Then
            NowRs1Size = "SMALL"
        End If
        Rs1.Requery(-1)
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
            Call PkItemChoose()
        Else
            ' If the old start no longer exists, fall back to the first record; an empty recordset
            ' keeps the old start.
            If Rs1.RecordCount <> 0 Then
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            End If
            Call PkItemChoose()
        End If
    End Sub

    ''' <summary>
    ''' Edit events are handled but do nothing.
    ''' </summary>
    Private Sub DGd1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd1.CellEndEdit
    End Sub

    Private Sub DGd1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGd1.CellBeginEdit
    End Sub

End Class
