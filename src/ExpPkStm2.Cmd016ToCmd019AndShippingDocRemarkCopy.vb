' Code-behind for the packing-statement form's merge buttons and the shipping-condition copy
' screen. Cmd016 and Cmd017 work only in merge mode ("CMB"), and each needs at least one row in
' Rs7. They store the current row's P/I and batch in shared fields, set a print mode, close the
' recordsets and hand over to another form. Cmd018 either shows the merge records or resets the
' form when there are none. ShippingDocRemarkCopy builds the input screen, and CmdSave then passes
' the entered source and target values to DoShpDocCopy through shared fields.
Imports System.Windows.Forms

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Private Sub Cmd016_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd016.Click
        If Para <> "CMB" Then '只有合併有檔案
            Exit Sub
        End If

        If RsOp1 = "Y" Then '做是單頭檔有開檔就先關
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
        End If

        If Rs7.RecordCount > 0 Then
            PINO = Trim(Rs7.Fields("PI01").Value)
            ' The packing number is the trimmed batch followed by the trimmed P/I, so batch "01"
            ' and P/I "P123" give "01P123".
            PKNO = Trim(Rs7.Fields("BTH01").Value) & Trim(Rs7.Fields("PI01").Value)
            PKTRN = Trim(Rs7.Fields("BTH01").Value)
            PIQT = "CMB"
            PRTFORM = "INPRNT"

            ' Rs7 is closed before the form is left, and RsOp7 is set to "N" so other code knows
            ' it is no longer open; Conn7 is closed only when GoVer is neither "LOCAL" nor
            ' "AZURE".
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = "N"
            ' The next form reads PINO, PKNO, PKTRN, PIQT and PRTFORM, so they must be set before
            ' it is shown.
            Me.Close()
            ExpPkInvP.Show()
        Else
            MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
        End If
    End Sub

    Private Sub Cmd017_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd017.Click
        If Para <> "CMB" Then '只有合併有檔案
            Exit Sub
        End If

        If RsOp1 = "Y" Then '做是單頭檔有開檔就先關
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
        End If

        If Rs7.RecordCount > 0 Then
            PINO = Trim(Rs7.Fields("PI01").Value)
            PKNO = Trim(Rs7.Fields("BTH01").Value) & Trim(Rs7.Fields("PI01").Value)
            PKTRN = Trim(Rs7.Fields("BTH01").Value)
            PIQT = "CMB"
            ' This is the same hand-off as Cmd016, but with print mode "XLSCBC" and ExpOrigin as
            ' the next form instead of "INPRNT" and ExpPkInvP.
            PRTFORM = "XLSCBC"
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = "N"
            Me.Close()
            ExpOrigin.Show()
        Else
            MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
        End If
    End Sub

    Private Sub Cmd018_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd018.Click
        If Para <> "CMB" Then '只有合併有檔案
            Exit Sub
        End If

        If RsOp1 = "Y" Then '做是單頭檔有開檔就先關
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
        End If

        ' When records exist they are shown and Rs7 stays open; when there are none, the recordset
        ' is closed and the form is reset.
        If Rs7.RecordCount > 0 Then
            CmbRcdShow()
        Else
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = "N"
            FormReNew()
        End If
    End Sub
    Private Sub Cmd019_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd019.Click
        If Para <> "CMB" Then '只有合併有檔案
            Exit Sub
        End If
    End Sub
    

    Public Sub ShippingDocRemarkCopy()
        ' Top and Height scale by ScrRate, and Left and Width by ScrRate2, so the layout follows
        ' the screen factors.
        ControlHide()
        Label10.Visible = True
        Label10.Top = ScrRate * 500
        Label10.Left = ScrRate2 * 500
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 5000
        Label10.Text = "你要將那批的裝船條件資料COPY道別批, 請輸入P/I 號及批次 !"
        Text30.Visible = True
        Text30.Top = Label10.Top
        Text30.Left = Label10.Left + Label10.Width
        Text30.Height = Label10.Height
        Text30.Width = ScrRate * 1500
        Text30.Text = ""
        ' The P/I box takes up to 14 characters and the batch box up to 2.
        Text30.MaxLength = 14
        Text31.Visible = True
        Text31.Top = Label10.Top
        Text31.Left = Text30.Left + Text30.Width + ScrRate2 * 50
        Text31.Height = Label10.Height
        Text31.Width = ScrRate2 * 200
        Text31.Text = ""
        Text31.MaxLength = 2

        Label11.Visible = True
        Label11.Top = ScrRate * 1000
        Label11.Left = ScrRate2 * 500
        Label11.Height = ScrRate * 300
        Label11.Width = ScrRate2 * 5000
        Label11.Text = "要COPY到那批去, 請輸入P/I 號及批次 !"
        Text32.Visible = True
        Text32.Top = Label11.Top
        ' Label10.Width equals Label11.Width, so the target P/I box lines up under the source P/I
        ' box.
        Text32.Left = Label11.Left + Label10.Width
        Text32.Height = Label11.Height
        Text32.Width = ScrRate * 1500
        Text32.Text = ""
        Text32.MaxLength = 14
        Text33.Visible = True
        Text33.Top = Label11.Top
        ' Text33 is positioned from Text31 rather than Text32, so the two batch boxes share one
        ' column.
        Text33.Left = Text31.Left + Text31.Width + ScrRate2 * 50
        Text33.Height = Label11.Height
        Text33.Width = ScrRate2 * 200
        Text33.Text = ""
        Text33.MaxLength = 2

        CmdSave.Visible = True
        CmdSave.Top = Label11.Top + ScrRate * 1000
        CmdSave.Left = ScrRate2 * 500
        CmdSave.Height = ScrRate * 400
        CmdSave.Width = ScrRate2 * 8600
        CmdSave.Text = "輸好後請點此按鈕開始做 !!"

        Text30.Focus()

    End Sub

    Private Sub CmdSave_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        ' All four trimmed boxes must be non-empty; Text30 and Text31 become the source (OPINO and
        ' OPKTRN), and Text32 and Text33 become the target (PINO and PKTRN) that DoShpDocCopy
        ' reads.
        If Trim(Text30.Text) <> "" And Trim(Text31.Text) <> "" And Trim(Text32.Text) <> "" And Trim(Text33.Text) <> "" Then
            PKTRN = Trim(Text33.Text)
            OPKTRN = Trim(Text31.Text)
            PINO = Trim(Text32.Text)
            OPINO = Trim(Text30.Text)
            DoShpDocCopy()
        Else
            MsgBox("4 個欄位都必須填 !!! 資料不全 !! 沒做 !!")
            ' Incomplete input leads to a form reset instead of a copy.
            FormReNew()
        End If

    End Sub

End Class
