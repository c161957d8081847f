' Computes an item number for a date and edits an amount for rows shown in grid Dgd8, working
' through the ADO recordsets Rs5, Rs13, Rs14 and Rs17, which are kept as form-level state.
' RS13RS5RS17Compare looks up the date in MAdoOdrAcntAR8ARDATE in three recordsets and sets
' MAdoOdrAcntARITEMREC8. RS5delete empties Rs5 one record at a time. Clicking a grid row copies
' its cells into the shared MAdoOdrAcntAR8* fields and shows TextBox801 and CmdAR15. Clicking
' CmdAR15 then finds that record in Rs14, takes the typed amount, saves it and reloads the grid.
' Rs14 and Rs17 are opened when their RsOp flags are not "Y", while Rs5 and Rs13 are used as
' already open.
Imports System.Deployment.Application
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports ADODB
Imports Microsoft.Vbe.Interop
Imports System.DateTime
Imports System.Security.Cryptography.X509Certificates

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works out MAdoOdrAcntARITEMREC8 from the ARDATEPOSI values of the last records dated
    ''' MAdoOdrAcntAR8ARDATE in Rs17, Rs13 and Rs5. If none of the three has that date, the result
    ''' is 1. Otherwise each recordset that matched puts its ARDATEPOSI into xxx, yyy or zzz, and
    ''' one that missed puts 0. Max() is then called and Largest + 1 is stored, so if Max leaves
    ''' Largest at 7 the item number becomes 8.
    ''' </summary>
    Sub RS13RS5RS17Compare()

        ' Rs17 is opened only when RsOp17 is not "Y", so repeated calls reuse the recordset that
        ' is already open.
        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If

        ' Requery reloads the rows so that records added since the last read are seen. The index
        ' is set before Seek because Seek searches on the current index. adSeekLastEQ lands on the
        ' last record with the given date and leaves EOF true when there is none.
        Rs17.Requery()
        Rs17.Index = "ARDATEC"
        Rs17.Seek(New Object() {MAdoOdrAcntAR8ARDATE}, SeekEnum.adSeekLastEQ)

        ' Rs17 had no record for the date, so Rs13 is searched next and Rs5 after that.
        If Rs17.EOF Then
            Rs13.Requery()
            Rs13.Index = "ARDATEC"
            Rs13.Seek(New Object() {MAdoOdrAcntAR8ARDATE}, SeekEnum.adSeekLastEQ)

            If Rs13.EOF Then

                Rs5.Requery()
                Rs5.Index = "ARDATEC"
                Rs5.Seek(New Object() {MAdoOdrAcntAR8ARDATE}, SeekEnum.adSeekLastEQ)

                If Rs5.EOF Then
                    ' None of the three recordsets holds this date, so numbering for it starts at
                    ' 1.
                    MAdoOdrAcntARITEMREC8 = 1
                Else

                    ' This branch is reached only when Rs13 and Rs17 both missed, so xxx and zzz
                    ' become 0 and only the ARDATEPOSI from Rs5 feeds Max().
                    If Rs13.EOF Then
                        xxx = 0
                    Else
                        xxx = Rs13.Fields("ARDATEPOSI").Value
                    End If

                    If Rs5.EOF Then
                        yyy = 0
                    Else
                        yyy = Rs5.Fields("ARDATEPOSI").Value
                    End If

                    If Rs17.EOF Then
                        zzz = 0
                    Else
                        zzz = Rs17.Fields("ARDATEPOSI").Value
                    End If

                    Max()

                    MAdoOdrAcntARITEMREC8 = Largest + 1

                End If

            Else
                Rs5.Requery()
                Rs5.Index = "ARDATEC"
                Rs5.Seek(New Object() {MAdoOdrAcntAR8ARDATE}, SeekEnum.adSeekLastEQ)

                ' Rs13 matched but Rs5 and Rs17 did not, so yyy and zzz end up 0 here.
                If Rs5.EOF Then

                    If Rs13.EOF Then
                        xxx = 0
                    Else
                        xxx = Rs13.Fields("ARDATEPOSI").Value
                    End If

                    If Rs5.EOF Then
                        yyy = 0
                    Else
                        yyy = Rs5.Fields("ARDATEPOSI").Value
                    End If

                    If Rs17.EOF Then
                        zzz = 0
                    Else
                        zzz = Rs17.Fields("ARDATEPOSI").Value
                    End If

                    Max()

                    MAdoOdrAcntARITEMREC8 = Largest + 1

                Else

                    ' Rs13 and Rs5 both matched while Rs17 did not, so zzz is 0.
                    If Rs13.EOF Then
                        xxx = 0
                    Else
                        xxx = Rs13.Fields("ARDATEPOSI").Value
                    End If

                    If Rs5.EOF Then
                        yyy = 0
                    Else
                        yyy = Rs5.Fields("ARDATEPOSI").Value
                    End If

                    If Rs17.EOF Then
                        zzz = 0
                    Else
                        zzz = Rs17.Fields("ARDATEPOSI").Value
                    End If

                    Max()

                    MAdoOdrAcntARITEMREC8 = Largest + 1

                End If

            End If

        Else
            ' Rs17 matched, so Rs13 and Rs5 are both searched before any value is read. The two
            ' branches below read the same fields and differ only in which EOF checks come out
            ' true.
            Rs13.Requery()
            Rs13.Index = "ARDATEC"
            Rs13.Seek(New Object() {MAdoOdrAcntAR8ARDATE}, SeekEnum.adSeekLastEQ)

            Rs5.Requery()
            Rs5.Index = "ARDATEC"
            Rs5.Seek(New Object() {MAdoOdrAcntAR8ARDATE}, SeekEnum.adSeekLastEQ)

            If Rs5.EOF Then

                If Rs13.EOF Then
                    xxx = 0
                Else
                    xxx = Rs13.Fields("ARDATEPOSI").Value
                End If

                If Rs5.EOF Then
                    yyy = 0
                Else
                    yyy = Rs5.Fields("ARDATEPOSI").Value
                End If

                If Rs17.EOF Then
                    zzz = 0
                Else
                    zzz = Rs17.Fields("ARDATEPOSI").Value
                End If

                Max()

                MAdoOdrAcntARITEMREC8 = Largest + 1

            Else

                If Rs13.EOF Then
                    xxx = 0
                Else
                    xxx = Rs13.Fields("ARDATEPOSI").Value
                End If

                If Rs5.EOF Then
                    yyy = 0
                Else
                    yyy = Rs5.Fields("ARDATEPOSI").Value
                End If

                If Rs17.EOF Then
                    zzz = 0
                Else
                    zzz = Rs17.Fields("ARDATEPOSI").Value
                End If

                Max()

                MAdoOdrAcntARITEMREC8 = Largest + 1

            End If
        End If

    End Sub


    ''' <summary>
    ''' Deletes every record in Rs5 one at a time and returns once the recordset is empty. Each pass
    ''' moves to the first row by the WATERNO index, deletes it and commits with Update, then
    ''' requeries so the next pass sees the smaller set. GG1 keeps the count from before any
    ''' deletion. The loop ends only through the empty-recordset checks.
    ''' </summary>
    Sub RS5delete()

        Rs5.Requery()
        Rs5.Index = "WATERNO"

        ' BOF and EOF both true means there are no rows, so there is nothing to delete and
        ' MoveFirst would have no record to land on.
        If Rs5.BOF = True And Rs5.EOF = True Then
            Exit Sub
        Else
            GG1 = Rs5.RecordCount
            KeyDo = ""
            While KeyDo <> "N"

                If Rs5.EOF = True And Rs5.BOF = True Then
                Else
                    Rs5.MoveFirst()
                End If

                Rs5.Delete(AffectEnum.adAffectCurrent)
                Rs5.Update()

                If Rs5.BOF = True And Rs5.EOF = True Then
                    KeyDo = "N"
                    Exit Sub
                Else
                    ' After the deletion, Rs5 is requeried and the index and first row are set
                    ' again before the next Delete.
                    Rs5.Requery()
                    Rs5.Index = "WATERNO"

                    If Rs5.BOF = True And Rs5.EOF = True Then
                        KeyDo = "N"
                        Exit Sub
                    Else
                        If Rs5.EOF = True And Rs5.BOF = True Then

                        Else
                            Rs5.MoveFirst()
                        End If
                        KeyDo = ""
                    End If
                End If

            End While

        End If

    End Sub


    ''' <summary>
    ''' Loads the clicked grid row into the shared MAdoOdrAcntAR8* fields and shows TextBox801 and
    ''' CmdAR15 so the amount can be edited. Clicks with no current row, or on a row whose column 0
    ''' is empty, are ignored. The column map is: 0 ARDATEPOSINO, 1 ACCT4, 3 CODE, 4 SNME, 5
    ''' PINUMBER, 6 PKNO, 7 amount, 8 ARDATEA, 9 ARDATEP and 10 ARDATE.
    ''' </summary>
    Private Sub Dgd8_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dgd8.MouseClick

        If IsNothing(Dgd8.CurrentRow) Then
            Exit Sub
        Else
            If CStr(Dgd8.Item(0, Dgd8.CurrentRow.Index).Value) = "" Then
                Exit Sub
            Else
                TextBox801.Visible = True
                CmdAR15.Visible = True

                If RsOp14 = "Y" Then
                Else
                    OpenRS14()
                End If

                If RsOp17 = "Y" Then
                Else
                    OpenRS17()
                End If

                MAdoOdrAcntAR8ACCT4 = CStr(Dgd8.Item(1, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8ARDATEPOSINO = CStr(Dgd8.Item(0, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8ARDATE = CStr(Dgd8.Item(10, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8ARDATEP = CStr(Dgd8.Item(9, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8ARDATEA = CStr(Dgd8.Item(8, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8CODE = CStr(Dgd8.Item(3, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8SNME = CStr(Dgd8.Item(4, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8PINUMBER = CStr(Dgd8.Item(5, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8PKNO = CStr(Dgd8.Item(6, Dgd8.CurrentRow.Index).Value)

                MAdoOdrAcntAR8UNINVAMT = CStr(Dgd8.Item(7, Dgd8.CurrentRow.Index).Value)

                ' Column 3 is also kept in MADOPIMORETLE. CmdAR15 uses it together with the
                ' column-0 value as the two-part CODEARMO key to find the row in Rs14.
                MADOPIMORETLE = CStr(Dgd8.Item(3, Dgd8.CurrentRow.Index).Value)

                ' The box starts with the row's current amount, and CmdAR15 later reads it back as
                ' the new value.
                TextBox801.Text = CStr(MAdoOdrAcntAR8UNINVAMT)

            End If
        End If

    End Sub



    ''' <summary>
    ''' Saves the amount in TextBox801 for the row last picked in Dgd8, so Dgd8_MouseClick must have
    ''' set MADOPIMORETLE and MAdoOdrAcntAR8ARDATEPOSINO first. It reloads the shared fields from
    ''' the matching Rs14 record rather than from the grid. It then calls one of two save routines,
    ''' chosen by whether the amount is zero, and refreshes the grid.
    ''' </summary>
    Private Sub CmdAR15_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdAR15.MouseClick

        If RsOp14 = "Y" Then
        Else
            OpenRS14()
        End If

        Rs14.Requery()
        Rs14.Index = "CODEARMO"

        ' Seek is skipped when Rs14 is empty. EOF is then already true, so the not-found path
        ' below covers both cases.
        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAR8ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        End If

        ' When no record matches, the edit is dropped: the box is reset and hidden along with the
        ' button, and the grid is reloaded from Rs14.
        If Rs14.EOF Then
            MsgBox("RS14沒有這一筆資料")
            TextBox801.Text = 0
            TextBox801.Visible = False
            CmdAR15.Visible = False
            Rs14toDgd8()
            Exit Sub
        End If

        MAdoOdrAcntAR8ACCT4 = Rs14.Fields("ACCT4").Value

        MAdoOdrAcntAR8ARDATEPOSINO = Rs14.Fields("ARDATEPOSINO").Value

        ' Each field that compares equal to Nothing gets a default: "" for text, 0 for numbers and
        ' the fixed date literal for the date fields.
        If Rs14.Fields("UNINVAMTARNO").Value = Nothing Then
            MAdoOdrAcntAR8UNINVAMTARNO = ""
        Else
            MAdoOdrAcntAR8UNINVAMTARNO = Rs14.Fields("UNINVAMTARNO").Value
        End If

        If Rs14.Fields("UNINVAMTARFOUR").Value = Nothing Then
            MAdoOdrAcntAR8UNINVAMTARFOUR = ""
        Else
            MAdoOdrAcntAR8UNINVAMTARFOUR = Rs14.Fields("UNINVAMTARFOUR").Value
        End If

        If Rs14.Fields("ARDATE").Value = Nothing Then
            MAdoOdrAcntAR8ARDATE = #1/1/1900#
        Else
            MAdoOdrAcntAR8ARDATE = Rs14.Fields("ARDATE").Value 'Date沒設格式，date hh:mm  012521
        End If

        If Rs14.Fields("ARDATEPOSINO").Value = "" Or Rs14.Fields("ARDATEPOSINO").Value = Nothing Then
            MAdoOdrAcntAR8ARDATEPOSI = ""
        Else
            ' ARDATEPOSI takes characters 9 to 12 of ARDATEPOSINO, so "ABCDEFGH0007" gives "0007".
            ' Mid returns fewer characters, or "", when the text is shorter.
            MAdoOdrAcntAR8ARDATEPOSI = Mid(Rs14.Fields("ARDATEPOSINO").Value, 9, 4)
        End If

        If Rs14.Fields("ARDATEP").Value = Nothing Then
            MAdoOdrAcntAR8ARDATEP = #1/1/1900#
        Else
            MAdoOdrAcntAR8ARDATEP = Rs14.Fields("ARDATEP").Value 'Date沒設格式，date hh:mm  012521
        End If

        If Rs14.Fields("ARDATEA").Value = Nothing Then
            MAdoOdrAcntAR8ARDATEA = #1/1/1900#
        Else
            MAdoOdrAcntAR8ARDATEA = Rs14.Fields("ARDATEA").Value 'Date沒設格式，date hh:mm  012521
        End If

        If Rs14.Fields("CODE").Value = Nothing Then
            MAdoOdrAcntAR8CODE = ""
        Else
            MAdoOdrAcntAR8CODE = Rs14.Fields("CODE").Value
        End If

        If Rs14.Fields("SNME").Value = Nothing Then
            MAdoOdrAcntAR8SNME = ""
        Else
            MAdoOdrAcntAR8SNME = Rs14.Fields("SNME").Value
        End If


        If Rs14.Fields("PINUMBER").Value = Nothing Then
            MAdoOdrAcntAR8PINUMBER = ""
        Else
            MAdoOdrAcntAR8PINUMBER = Rs14.Fields("PINUMBER").Value
        End If

        If Rs14.Fields("PKNO").Value = Nothing Then
            MAdoOdrAcntAR8PKNO = ""
        Else
            MAdoOdrAcntAR8PKNO = Rs14.Fields("PKNO").Value
        End If

        ' TextBox801 must hold a number; empty or non-numeric text is refused before CDbl.
        If Not IsNumeric(TextBox801.Text) Then
            MsgBox("金額的地方要輸數字 !!!")
            ' Leaving here keeps the fields already loaded from Rs14, saves nothing and leaves the
            ' box visible for another try.
            Exit Sub
        End If
        If CDbl(TextBox801.Text) = 0 Then
            MAdoOdrAcntAR8UNINVAMT = 0
        Else
            MAdoOdrAcntAR8UNINVAMT = CDbl(TextBox801.Text)
        End If

        If Rs14.Fields("ITMREC").Value = Nothing Then
            MAdoOdrAcntAR8ITMREC = 0
        Else
            MAdoOdrAcntAR8ITMREC = Rs14.Fields("ITMREC").Value
        End If

        If Rs14.Fields("WATERNO").Value = Nothing Then
            MAdoOdrAcntAR8WATERNO = ""
        Else
            MAdoOdrAcntAR8WATERNO = Rs14.Fields("WATERNO").Value
        End If

        If Rs14.Fields("WATERNO").Value = "" Or Rs14.Fields("WATERNO").Value = Nothing Then
            MAdoOdrAcntAR8WATERFOUR = ""
        Else
            ' WATERNO is split the same way: characters 9 to 12 go to MAdoOdrAcntAR8WATERFOUR and
            ' the first 8 characters go to MAdoOdrAcntAR8WATERNO8.
            MAdoOdrAcntAR8WATERFOUR = Mid(Rs14.Fields("WATERNO").Value, 9, 4)
        End If

        If Rs14.Fields("WATERNO").Value = "" Or Rs14.Fields("WATERNO").Value = Nothing Then
            MAdoOdrAcntAR8WATERNO8 = ""
        Else
            MAdoOdrAcntAR8WATERNO8 = Mid(Rs14.Fields("WATERNO").Value, 1, 8)
        End If

        If Rs14.Fields("WATERITMREC").Value = Nothing Then
            MAdoOdrAcntAR8WATERITMREC = 0
        Else
            MAdoOdrAcntAR8WATERITMREC = Rs14.Fields("WATERITMREC").Value
        End If


        ' A zero amount goes through RS14save8DgdIF0 and any other amount through RS14save8Dgd.
        ' Both paths then reset the box to 0, hide it along with the button and refresh Dgd8.
        If CDbl(TextBox801.Text) = 0 Then
            RS14save8DgdIF0()
            TextBox801.Text = 0
            TextBox801.Visible = False
            CmdAR15.Visible = False

            ' Rs14 can be empty after the zero-amount save; in that case the grid is cleared
            ' directly instead of being refilled from Rs14.
            If Rs14.EOF = True And Rs14.BOF = True Then
                Dgd8.Rows.Clear()
            Else
                Rs14toDgd8()
            End If

        Else
            RS14save8Dgd()
            TextBox801.Text = 0
            TextBox801.Visible = False
            CmdAR15.Visible = False
            Rs14toDgd8()
        End If

    End Sub

End Class
