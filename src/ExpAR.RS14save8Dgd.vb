' Moves accounts-receivable data between module-level variables and two ADO recordsets for this
' form. RS14save8Dgd copies the MAdoOdrAcntAR8* variables into the current Rs14 record and commits
' it. RS14save8DgdIF0 removes that record instead. RS17out reads the current Rs17 record into the
' OMAdoOdrAcntAR17* variables. Every button handler here calls CloseRsConn, then closes the form
' and returns to EXPALL.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes to whichever Rs14 record is current, so the caller must position or add the record
    ''' first; the single Update at the end commits all fields together.
    ''' </summary>
    Public Sub RS14save8Dgd()
        ' For a String, comparing with Nothing in VB is also true for "", so a Nothing or empty
        ' value is stored as "".
        If MAdoOdrAcntAR8ACCT4 = Nothing Then
            Rs14.Fields("ACCT4").Value = ""
        Else
            Rs14.Fields("ACCT4").Value = MAdoOdrAcntAR8ACCT4
        End If
        If MAdoOdrAcntAR8ARDATEPOSINO = Nothing Then
            Rs14.Fields("ARDATEPOSINO").Value = ""
        Else
            Rs14.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAR8ARDATEPOSINO
        End If
        If MAdoOdrAcntAR8UNINVAMTARNO = Nothing Then
            Rs14.Fields("UNINVAMTARNO").Value = ""
        Else
            Rs14.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAR8UNINVAMTARNO
        End If
        If MAdoOdrAcntAR8UNINVAMTARFOUR = Nothing Then
            Rs14.Fields("UNINVAMTARFOUR").Value = ""
        Else
            Rs14.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAR8UNINVAMTARFOUR
        End If
        Rs14.Fields("ARDATE").Value = MAdoOdrAcntAR8ARDATE '應收帳款日期 DATE
        ' Takes characters 9 through 12 of the voucher number, e.g. "XXXXXXXXABCD" gives "ABCD";
        ' this reads the variable, not the field set to "" above.
        Rs14.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAR8ARDATEPOSINO, 9, 4) '應收帳款傳票號碼-傳票代號 CHAR-04
        Rs14.Fields("ARDATEP").Value = MAdoOdrAcntAR8ARDATEP '應收帳款傳票日期 DATE
        Rs14.Fields("ARDATEA").Value = MAdoOdrAcntAR8ARDATEA '應收帳款入帳日期 DATE
        Rs14.Fields("CODE").Value = MAdoOdrAcntAR8CODE '客戶代號 CHAR-10
        Rs14.Fields("SNME").Value = MAdoOdrAcntAR8SNME '客戶名稱 CHAR-100
        Rs14.Fields("PINUMBER").Value = MAdoOdrAcntAR8PINUMBER '實收傳票號數 CHAR-06
        Rs14.Fields("PKNO").Value = MAdoOdrAcntAR8PKNO '訂單流水號 CHAR-10
        Rs14.Fields("UNINVAMT").Value = MAdoOdrAcntAR8UNINVAMT '未開發票 M-HKD-12-02
        Rs14.Fields("ITMREC").Value = MAdoOdrAcntAR8ITMREC '項次 INT
        Rs14.Fields("WATERNO").Value = MAdoOdrAcntAR8WATERNO '回填水單號－4碼%04 CHAR-04
        Rs14.Fields("WATERFOUR").Value = MAdoOdrAcntAR8WATERFOUR '回填水單號－4碼%04 CHAR-04
        Rs14.Fields("WATERITMREC").Value = MAdoOdrAcntAR8WATERITMREC '回填水單項次 INT
        Rs14.Update()
    End Sub

    ''' <summary>
    ''' Deletes the current Rs14 record and commits the deletion.
    ''' </summary>
    Public Sub RS14save8DgdIF0()
        Rs14.Delete(AffectEnum.adAffectCurrent)
        Rs14.Update()
        ' Moving forward and then back takes the cursor off the deleted row; if it was the last
        ' row, MoveNext reaches EOF and MovePrevious returns to the last remaining record.
        Rs14.MoveNext()
        Rs14.MovePrevious()
    End Sub

    ''' <summary>
    ''' Reads only the current Rs17 record, so the caller must position Rs17 first.
    ''' </summary>
    Public Sub RS17out()
        OMAdoOdrAcntAR17CODE = Rs17.Fields("CODE").Value '客戶代號 CHAR-10
        OMAdoOdrAcntAR17ACCT4 = Rs17.Fields("ACCT4").Value '傳票代號
        OMAdoOdrAcntAR17UNINVAMTARFOUR = Mid(Rs17.Fields("UNINVAMTARNO").Value, 9, 4) '未開發票傳票字號－4碼 CHAR-04
        OMAdoOdrAcntAR17UNINVAMTARNO = Rs17.Fields("UNINVAMTARNO").Value '未開發票傳票字號－10碼 CHAR-10
        OMAdoOdrAcntAR17ARDATE = Rs17.Fields("ARDATE").Value '應收帳款日期 DATE
        OMAdoOdrAcntAR17ARDATEPOSI = Mid(Rs17.Fields("ARDATEPOSINO").Value, 9, 4) '應收帳款傳票代號 CHAR-04
        OMAdoOdrAcntAR17ARDATEPOSINO = Rs17.Fields("ARDATEPOSINO").Value '應收帳款傳票號碼 CHAR-10
        OMAdoOdrAcntAR17ARDATEPOSILI = Rs17.Fields("ARDATEPOSILI").Value '應收帳款傳票項次 INT
        OMAdoOdrAcntAR17ARDATEP = Rs17.Fields("ARDATEP").Value '應收帳款傳票日期 DATE
        OMAdoOdrAcntAR17ARDATEA = Rs17.Fields("ARDATEA").Value '實收入帳日期 DATE
        OMAdoOdrAcntAR17NRNO = Rs17.Fields("NRNO").Value '訂單號碼－10碼 CHAR-10
        OMAdoOdrAcntAR17CODE = Rs17.Fields("CODE").Value '客戶代號 CHAR-10
        OMAdoOdrAcntAR17SNME = Rs17.Fields("SNME").Value '客戶名稱 CHAR-100
        OMAdoOdrAcntAR17PINUMBER = Rs17.Fields("PINUMBER").Value '實收傳票號數 CHAR-06
        OMAdoOdrAcntAR17ODRNBR = Rs17.Fields("ODRNBR").Value '訂單流水號 CHAR-10
        OMAdoOdrAcntAR17PKNO = Rs17.Fields("PKNO").Value '訂單號碼 CHAR-6+4
        OMAdoOdrAcntAR17ITMREC = Rs17.Fields("ITMREC").Value '項次 INT
        OMAdoOdrAcntAR17WATERNO = Rs17.Fields("WATERNO").Value '回填水單號－4碼%04 CHAR-04
        OMAdoOdrAcntAR17WATERITMREC = Rs17.Fields("WATERITMREC").Value '回填水單項次 INT
    End Sub

    ''' <summary>
    ''' CloseRsConn runs before the form closes; EXPALL is then shown so the user returns to it.
    ''' </summary>
    Private Sub Cmd83_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd83.MouseClick
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub Cmd907_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd907.MouseClick
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub TextBox1007_MouseClick(sender As Object, e As MouseEventArgs) Handles TextBox1007.MouseClick
    End Sub

    Private Sub Cmd1105_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd1105.MouseClick
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub Cmd1005_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd1005.MouseClick
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
