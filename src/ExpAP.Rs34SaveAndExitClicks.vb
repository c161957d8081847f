' Moves accounting rows between module-level variables and two ADO recordsets, and handles the
' buttons that leave the form. Rs34save8Dgd writes the MAdoOdrAcntAP8 values into the current Rs34
' row and commits it, and Rs34save8DgdIF0 deletes that row instead. Rs37out copies the current
' Rs37 row into the OMAdoOdrAcntAP17 variables. Both recordsets must already be open and
' positioned on a row before these methods are called.
Imports System.Text.Encoding
Imports System.Math
Imports System.Array
Imports ADODB

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes to whichever Rs34 row is current, so the caller must position or add the row first;
    ''' Update commits all the fields at once.
    ''' </summary>
    Public Sub Rs34save8Dgd()
        ' In Visual Basic a string equals Nothing when it is Nothing or empty, so both cases store
        ' an empty string.
        If MAdoOdrAcntAP8ACCT4 = Nothing Then
            Rs34.Fields("ACCT4").Value = ""
        Else
            Rs34.Fields("ACCT4").Value = MAdoOdrAcntAP8ACCT4
        End If
        If MAdoOdrAcntAP8ARDATEPOSINO = Nothing Then
            Rs34.Fields("ARDATEPOSINO").Value = ""
        Else
            Rs34.Fields("ARDATEPOSINO").Value = MAdoOdrAcntAP8ARDATEPOSINO
        End If
        If MAdoOdrAcntAP8UNINVAMTARNO = Nothing Then
            ' Also resets the variable itself to an empty string, so later reads see "" rather
            ' than Nothing.
            MAdoOdrAcntAP8UNINVAMTARNO = ""
            Rs34.Fields("UNINVAMTARNO").Value = ""
        Else
            Rs34.Fields("UNINVAMTARNO").Value = MAdoOdrAcntAP8UNINVAMTARNO
        End If
        If MAdoOdrAcntAP8UNINVAMTARFOUR = Nothing Then
            MAdoOdrAcntAP8UNINVAMTARFOUR = ""
            Rs34.Fields("UNINVAMTARFOUR").Value = ""
        Else
            Rs34.Fields("UNINVAMTARFOUR").Value = MAdoOdrAcntAP8UNINVAMTARFOUR
        End If
        Rs34.Fields("ARDATE").Value = MAdoOdrAcntAP8ARDATE
        ' Takes characters 9 to 12, so "ABCDEFGH1234" gives "1234"; for a value shorter than 9
        ' characters Mid returns an empty string.
        Rs34.Fields("ARDATEPOSI").Value = Mid(MAdoOdrAcntAP8ARDATEPOSINO, 9, 4)
        Rs34.Fields("ARDATEP").Value = MAdoOdrAcntAP8ARDATEP
        Rs34.Fields("ARDATEA").Value = MAdoOdrAcntAP8ARDATEA
        Rs34.Fields("CODE").Value = MAdoOdrAcntAP8CODE
        Rs34.Fields("SNME").Value = MAdoOdrAcntAP8SNME
        Rs34.Fields("PINUMBER").Value = MAdoOdrAcntAP8PINUMBER
        Rs34.Fields("PKNO").Value = MAdoOdrAcntAP8PKNO
        Rs34.Fields("UNINVAMT").Value = MAdoOdrAcntAP8UNINVAMT
        Rs34.Fields("ITMREC").Value = MAdoOdrAcntAP8ITMREC
        Rs34.Fields("WATERNO").Value = MAdoOdrAcntAP8WATERNO
        Rs34.Fields("WATERFOUR").Value = MAdoOdrAcntAP8WATERFOUR
        Rs34.Fields("WATERITMREC").Value = MAdoOdrAcntAP8WATERITMREC
        Rs34.Update()
    End Sub

    Public Sub Rs34save8DgdIF0()
        ' Deletes only the current row, then commits it with Update.
        Rs34.Delete(AffectEnum.adAffectCurrent)
        Rs34.Update()
        ' Moves forward and back so the cursor leaves the deleted row.
        Rs34.MoveNext()
        Rs34.MovePrevious()
    End Sub
    ''' <summary>
    ''' Reads the current Rs37 row without moving the cursor; the FOUR and POSI values are
    ''' characters 9 to 12 of their NO fields.
    ''' </summary>
    Public Sub Rs37out()
        OMAdoOdrAcntAP17CODE = Rs37.Fields("CODE").Value
        OMAdoOdrAcntAP17ACCT4 = Rs37.Fields("ACCT4").Value
        OMAdoOdrAcntAP17UNINVAMTARFOUR = Mid(Rs37.Fields("UNINVAMTARNO").Value, 9, 4)
        OMAdoOdrAcntAP17UNINVAMTARNO = Rs37.Fields("UNINVAMTARNO").Value
        OMAdoOdrAcntAP17ARDATE = Rs37.Fields("ARDATE").Value
        OMAdoOdrAcntAP17ARDATEPOSI = Mid(Rs37.Fields("ARDATEPOSINO").Value, 9, 4)
        OMAdoOdrAcntAP17ARDATEPOSINO = Rs37.Fields("ARDATEPOSINO").Value
        OMAdoOdrAcntAP17ARDATEPOSILI = Rs37.Fields("ARDATEPOSILI").Value
        OMAdoOdrAcntAP17ARDATEP = Rs37.Fields("ARDATEP").Value
        OMAdoOdrAcntAP17ARDATEA = Rs37.Fields("ARDATEA").Value
        OMAdoOdrAcntAP17NRNO = Rs37.Fields("NRNO").Value
        OMAdoOdrAcntAP17CODE = Rs37.Fields("CODE").Value
        OMAdoOdrAcntAP17SNME = Rs37.Fields("SNME").Value
        OMAdoOdrAcntAP17PINUMBER = Rs37.Fields("PINUMBER").Value
        OMAdoOdrAcntAP17ODRNBR = Rs37.Fields("ODRNBR").Value
        OMAdoOdrAcntAP17PKNO = Rs37.Fields("PKNO").Value
        OMAdoOdrAcntAP17ITMREC = Rs37.Fields("ITMREC").Value
        OMAdoOdrAcntAP17WATERNO = Rs37.Fields("WATERNO").Value
        OMAdoOdrAcntAP17WATERITMREC = Rs37.Fields("WATERITMREC").Value
    End Sub
    ''' <summary>
    ''' Releases the recordsets and connection before closing this form, then shows EXPALL; the
    ''' Cmd907, Cmd1105 and Cmd1005 handlers do the same.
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
