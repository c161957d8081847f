' Handlers on this form page through the record set Rs1 by its ITMREC index, keeping the first key
' shown in the shared BgnItemRs1. The navigation handlers move that key and then call PkItemChoose
' to redraw from it. The print and Excel buttons copy HeadPino into PINO, close the record set
' connection and this form, and then open a report form.
Option Strict Off
Option Explicit On
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks back up to 20 records from the current start key. If the start of the set is reached
    ''' first, it steps forward once and keeps the first record. For example, starting at the 5th
    ''' record, four steps reach the 1st and the fifth step hits BOF. If the seek fails, the key
    ''' stays unchanged.
    ''' </summary>
    Private Sub BtnRs1Up_Click(sender As Object, e As EventArgs) Handles BtnRs1Up.Click
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1)
        If Not Rs1.EOF Then
            DD = 1
            Do While DD <= 20
                Rs1.MovePrevious()
                If Not Rs1.BOF Then
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = DD + 1
                Else
                    Rs1.MoveNext()
                    BgnItemRs1 = Rs1.Fields("ITMREC").Value
                    DD = 21
                    Exit Do
                End If
            Loop    
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        PkItemChoose()
    End Sub
	
	''' <summary>
	''' The next page begins at EndItemRs1, the last key of the current page, but only if that key
	''' is still found.
	''' </summary>
	Private Sub BtnRs1Down_Click(sender As Object, e As EventArgs) Handles BtnRs1Down.Click
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(EndItemRs1)
        If Not Rs1.EOF Then
            BgnItemRs1 = EndItemRs1
        Else
            BgnItemRs1 = BgnItemRs1
        End If
        PkItemChoose()
    End Sub
	
	Private Sub TextRs1Seek_KeyDown(sender As Object, e As KeyEventArgs) Handles TextRs1Seek.KeyDown
        ' Both Enter and PageDown run the seek. A key that is not found shows a message and leaves
        ' the page unchanged.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(TextRs1Seek.Text)
            If Not Rs1.EOF Then
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                PkItemChoose()
            Else
                MsgBox("沒有此序號 !!!!")
            End If
        End If
    End Sub
	
	Private Sub BtnPrt_Click(sender As Object, e As EventArgs) Handles BtnPrt.Click
        PINO = HeadPino
        PKNO = PKNO
        ' The connection is closed before this form closes and the report form opens.
        CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "C"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvPrt.Show()
    End Sub
	
	Private Sub BtnExcel_Click(sender As Object, e As EventArgs) Handles BtnExcel.Click
        PINO = HeadPino
        PKNO = PKNO
        CloseRsConn()
        PRTFORM = "PKPRNT"
        FromAorB = "C"
        Me.Close()
        Cmd0Trn = "1"
        ExpPkInvP.Show()
	End Sub
	
	Private Sub BtnChRs1Size_Click(sender As Object, e As EventArgs) Handles BtnChRs1Size.Click
        ' Switches between SMALL and BIG. Any other value is left as it is.
        If NowRs1Size = "SMALL" Then
            NowRs1Size = "BIG"
        Else
            If NowRs1Size = "BIG" Then
                NowRs1Size = "SMALL"
            End If
        End If
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(BgnItemRs1)
        If Not Rs1.EOF Then
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
        Else
            ' If the old key is gone, the page restarts at the first record. An empty set keeps
            ' the old key.
            If Rs1.RecordCount <> 0 Then
                Rs1.MoveFirst()
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
            End If
        End If
        PkItemChoose()
	End Sub
	
	Private Sub DGd1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGd1.CellEndEdit
		
	End Sub
	
	Private Sub DGd1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGd1.CellBeginEdit
		
	End Sub
	
End Class
