' Applies the edits typed into this form's header boxes to one P/I or quotation header record, and
' renames that document's .MDB file when its number changes. PiQtRcAmd checks the number and the
' date, then builds the new file path from ProSinMdl01.Para. It seeks the record in the shared
' recordset ProSinMdl01.Rs2 by the original number ExpTableStru.OPINO and copies each box into a
' field, usually also into a matching ExpTableStru member. It then closes the recordset and this
' form and shows EXPALL. ProSinMdl01.HH1 carries a duplicate-number flag through the method, and
' the click handlers record in T1 which box was clicked last.
Imports Microsoft.Win32
Imports System.Globalization.CultureInfo
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the header box clicked last, set by the click handlers below: it is the digits
    ''' after "Text3" in the box name, so Text30 gives 0 and Text310 gives 10.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Set to "Y" on the success path of PiQtRcAmd, just before the final Update.
    ''' </summary>
    Dim MINTGE As String

    ''' <summary>
    ''' Needs ExpTableStru.OPINO to hold the number the record has now, and needs Rs2 to be open,
    ''' since it is requeried. Both outcomes close Rs2, set RsOp2 to "N" and replace this form with
    ''' EXPALL.
    ''' </summary>
    Public Sub PiQtRcAmd()
        ' A number made only of spaces counts as blank. The method then exits before it touches
        ' the recordset or any file.
        If Trim(Text30.Text) = "" Then
            MsgBox("官票, 報價號碼不得空白, 請重新來過 !!!")
            Text30.Focus()
            Exit Sub
        End If
        ' The date is optional: a blank box passes here and later becomes Today, while any other
        ' text must satisfy IsDate.
        If Trim(Text33.Text) <> "" And Not IsDate(Text33.Text) Then
            MsgBox("日期格式不正確, 請重新來過 !!!")
            Text33.Focus()
            Exit Sub
        End If
        ' The path depends on the mode. With Para "PIR" and number "AB12", DbsNameA becomes OPIDIR
        ' & "AB12.MDB", and "QTR" uses OQtDir instead. For any other Para, DbsNameA keeps its
        ' earlier value.
        If ProSinMdl01.Para = "PIR" Then
            ExpTableStru.DbsNameA = ProSinMdl01.OPIDIR & Trim(Text30.Text) & ".MDB"
        End If
        If ProSinMdl01.Para = "QTR" Then
            ExpTableStru.DbsNameA = ProSinMdl01.OQtDir & Trim(Text30.Text) & ".MDB"
        End If
        ' Only a changed number can collide. If a file with the new name already exists, HH1
        ' becomes "Y", which later blocks both the PINUMBER change and the rename while every
        ' other field is still saved.
        If Trim(ExpTableStru.OPINO) <> Trim(Text30.Text) Then
            If Trim(Dir(ExpTableStru.DbsNameA, FileAttribute.Normal)) <> "" Then
                ProSinMdl01.HH1 = "Y"
            End If
        End If
        ' This message does not exit, so processing goes on with the number left as it was.
        If ProSinMdl01.HH1 = "Y" Then
            MsgBox("系統中已經有這張 P/I 或 報價單的擋案了, 不能改成 " & Text30.Text & " 這個號碼  !!!!")
        End If
        ' Requery refreshes Rs2 before the seek. The seek uses the original number OPINO, because
        ' the stored record still carries it.
        ProSinMdl01.Rs2.Requery()
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Seek(ExpTableStru.OPINO)
        ' EOF after Seek means no record has the original number, so control goes to the failure
        ' branch at the end.
        If Not ProSinMdl01.Rs2.EOF Then
            ' Nulls are replaced before any edit: fields whose Type code is 202 get an empty
            ' string, any other field gets 0. The record is then saved once before the form values
            ' are written.
            For As3 As Integer = 0 To ProSinMdl01.Rs2.Fields.Count - 1
                If IsDBNull(ProSinMdl01.Rs2.Fields(As3).Value) Then
                    If ProSinMdl01.Rs2.Fields(As3).Type = 202 Then
                        ProSinMdl01.Rs2.Fields(As3).Value = ""
                    Else
                        ProSinMdl01.Rs2.Fields(As3).Value = 0
                    End If
                End If
            Next As3
            ProSinMdl01.Rs2.Update()
            ' With a duplicate flagged, PINUMBER keeps its old value; otherwise it takes the
            ' uppercased box text.
            If ProSinMdl01.HH1 <> "Y" Then
                If Trim(Text30.Text) <> "" Then
                    ProSinMdl01.Rs2.Fields("PINUMBER").Value = UCase(Text30.Text)
                Else
                    ProSinMdl01.Rs2.Fields("PINUMBER").Value = "NOPINO"
                End If
            End If
            ' The customer is stored uppercased in TLE but copied to ExpTableStru.MCSTM as typed.
            ' A blank box puts the marker "NOCUSTOMER" in both.
            If Trim(Text31.Text) <> "" Then
                ProSinMdl01.Rs2.Fields("TLE").Value = UCase(Text31.Text)
                ExpTableStru.MCSTM = Text31.Text
            Else
                ProSinMdl01.Rs2.Fields("TLE").Value = "NOCUSTOMER"
                ExpTableStru.MCSTM = "NOCUSTOMER"
            End If
            ' A blank country gives "NOHAVE" in both places. Otherwise the record gets UCase of
            ' the raw text and MCNTY gets the trimmed text in its original case, so " jp " is
            ' stored as " JP " and kept as "jp".
            If Trim(Text32.Text) = "" Then
                ProSinMdl01.Rs2.Fields("COUNTRY").Value = "NOHAVE"
                ExpTableStru.MCNTY = "NOHAVE"
            Else
                ProSinMdl01.Rs2.Fields("COUNTRY").Value = UCase(Text32.Text)
                ExpTableStru.MCNTY = Trim(Text32.Text)
            End If
            If Trim(Text33.Text) = "" Then
                ' Today carries no time of day, so a blank date box stores the current date at
                ' midnight.
                ProSinMdl01.Rs2.Fields("DATE").Value = Today
            Else
                ProSinMdl01.Rs2.Fields("DATE").Value = Text33.Text
            End If
            If Trim(Text34.Text) = "" Then
                ProSinMdl01.Rs2.Fields("TERMS").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("TERMS").Value = Text34.Text
            End If
            ' The payment term falls back to the terms box. With Text35 blank and Text34 "T/T",
            ' PTERM and MPTERM both become "T/T"; if both boxes are blank, they take Text34's
            ' blank text.
            If Trim(Text35.Text) = "" Then
                ProSinMdl01.Rs2.Fields("PTERM").Value = Text34.Text
                ExpTableStru.MPTERM = Text34.Text
            Else
                ProSinMdl01.Rs2.Fields("PTERM").Value = Text35.Text
                ExpTableStru.MPTERM = Text35.Text
            End If

            If Trim(Text36.Text) = "" Then
                ProSinMdl01.Rs2.Fields("QDLR").Value = ""
                ExpTableStru.MQDLR = ""
            Else
                ProSinMdl01.Rs2.Fields("QDLR").Value = Text36.Text
                ExpTableStru.MQDLR = Text36.Text
            End If

            ' The rate, QRAT, freight, insurance and QPFT boxes share one rule: blank or
            ' non-numeric text stores 0, otherwise CDbl of the text. So "1.25" gives 1.25 and
            ' "abc" gives 0, in both the field and the ExpTableStru member.
            If Trim(Text37.Text) = "" Or Not IsNumeric(Text37.Text) Then
                ProSinMdl01.Rs2.Fields("RATE").Value = 0
                ExpTableStru.MRATE = 0
            Else
                ProSinMdl01.Rs2.Fields("RATE").Value = CDbl(Text37.Text)
                ExpTableStru.MRATE = CDbl(Text37.Text)
            End If

            If Trim(Text38.Text) = "" Or Not IsNumeric(Text38.Text) Then
                ProSinMdl01.Rs2.Fields("QRAT").Value = 0
                ExpTableStru.MQRAT = 0
            Else
                ProSinMdl01.Rs2.Fields("QRAT").Value = CDbl(Text38.Text)
                ExpTableStru.MQRAT = CDbl(Text38.Text)
            End If

            If Trim(Text39.Text) = "" Or Not IsNumeric(Text39.Text) Then
                ProSinMdl01.Rs2.Fields("FREIGHT").Value = 0
                ExpTableStru.MFRT = 0
            Else
                ProSinMdl01.Rs2.Fields("FREIGHT").Value = CDbl(Text39.Text)
                ExpTableStru.MFRT = CDbl(Text39.Text)
            End If

            If Trim(Text310.Text) = "" Or Not IsNumeric(Text310.Text) Then
                ProSinMdl01.Rs2.Fields("INSUR").Value = 0
                ExpTableStru.MINS = 0
            Else
                ProSinMdl01.Rs2.Fields("INSUR").Value = CDbl(Text310.Text)
                ExpTableStru.MINS = CDbl(Text310.Text)
            End If

            ' A blank AM box defaults to the string "2", and a blank QCAC box below defaults to
            ' "4". Each default goes to both the record and ExpTableStru.
            If Trim(Text311.Text) = "" Then
                ProSinMdl01.Rs2.Fields("AM").Value = "2"
                ExpTableStru.MDCI = "2"
            Else
                ProSinMdl01.Rs2.Fields("AM").Value = Text311.Text
                ExpTableStru.MDCI = Text311.Text
            End If

            If Trim(Text312.Text) = "" Or Not IsNumeric(Text312.Text) Then
                ProSinMdl01.Rs2.Fields("QPFT").Value = 0
                ExpTableStru.MPFT = 0
            Else
                ProSinMdl01.Rs2.Fields("QPFT").Value = CDbl(Text312.Text)
                ExpTableStru.MPFT = CDbl(Text312.Text)
            End If

            If Trim(Text313.Text) = "" Then
                ProSinMdl01.Rs2.Fields("QCAC").Value = "4"
                ExpTableStru.MCAC = "4"
            Else
                ProSinMdl01.Rs2.Fields("QCAC").Value = Text313.Text
                ExpTableStru.MCAC = Text313.Text
            End If
            If Trim(Text314.Text) = "" Then
                ProSinMdl01.Rs2.Fields("MAKER").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("MAKER").Value = Text314.Text
            End If
            If Trim(Text315.Text) = "" Then
                ProSinMdl01.Rs2.Fields("KEYIN").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("KEYIN").Value = Text315.Text
            End If
            ' The customer box fills two fields, CUSTOMER and LCCSTM. The address and city boxes
            ' below likewise fill ADDRESS with LCADA and CITY with LCADB, using the same text.
            If Trim(Text316.Text) = "" Then
                ProSinMdl01.Rs2.Fields("CUSTOMER").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("CUSTOMER").Value = Text316.Text
            End If
            If Trim(Text316.Text) = "" Then
                ProSinMdl01.Rs2.Fields("LCCSTM").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("LCCSTM").Value = Text316.Text
            End If
            If Trim(Text317.Text) = "" Then
                ProSinMdl01.Rs2.Fields("ADDRESS").Value = ""
                ProSinMdl01.Rs2.Fields("LCADA").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("ADDRESS").Value = Text317.Text
                ProSinMdl01.Rs2.Fields("LCADA").Value = Text317.Text
            End If
            If Trim(Text318.Text) = "" Then
                ProSinMdl01.Rs2.Fields("CITY").Value = ""
                ProSinMdl01.Rs2.Fields("LCADB").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("CITY").Value = Text318.Text
                ProSinMdl01.Rs2.Fields("LCADB").Value = Text318.Text
            End If

            ' The default SHMK depends on ProSinMdl01.Version: "CN" gives "2" and any other value
            ' gives "1". The same value goes to ExpTableStru.FRTCAC.
            If Trim(Text319.Text) = "" Then
                If ProSinMdl01.Version = "CN" Then
                    ProSinMdl01.Rs2.Fields("SHMK").Value = "2"
                    ExpTableStru.FRTCAC = "2"
                Else
                    ProSinMdl01.Rs2.Fields("SHMK").Value = "1"
                    ExpTableStru.FRTCAC = "1"
                End If
            Else
                ProSinMdl01.Rs2.Fields("SHMK").Value = Text319.Text
                ExpTableStru.FRTCAC = Text319.Text
            End If

            ' CSODR is written exactly as typed, with no blank check.
            ProSinMdl01.Rs2.Fields("CSODR").Value = Text320.Text

            ' SHMK1 to SHMK10 take boxes Text321 to Text330 in order, and blank text stores an
            ' empty string.
            If Trim(Text321.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK1").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK1").Value = Text321.Text
            End If

            If Trim(Text322.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK2").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK2").Value = Text322.Text
            End If

            If Trim(Text323.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK3").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK3").Value = Text323.Text
            End If

            If Trim(Text324.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK4").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK4").Value = Text324.Text
            End If
            If Trim(Text325.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK5").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK5").Value = Text325.Text
            End If
            If Trim(Text326.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK6").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK6").Value = Text326.Text
            End If

            If Trim(Text327.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK7").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK7").Value = Text327.Text
            End If

            If Trim(Text328.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK8").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK8").Value = Text328.Text
            End If

            If Trim(Text329.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK9").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK9").Value = Text329.Text
            End If

            If Trim(Text330.Text) = "" Then
                ProSinMdl01.Rs2.Fields("SHMK10").Value = ""
            Else
                ProSinMdl01.Rs2.Fields("SHMK10").Value = Text330.Text
            End If

            ' PUMRK changes only for "S" or "X" after trimming and uppercasing, so " s" stores
            ' "S". Any other text leaves the stored value as it was.
            If UCase(Trim(Text331.Text)) = "S" Or UCase(Trim(Text331.Text)) = "X" Then
                ProSinMdl01.Rs2.Fields("PUMRK").Value = UCase(Trim(Text331.Text))
            End If
            MINTGE = "Y"
            ' This Update commits all the field edits. The recordset is closed and RsOp2 set to
            ' "N" before any file rename below.
            ProSinMdl01.Rs2.Update()
            ProSinMdl01.Rs2.Close()
            ProSinMdl01.RsOp2 = "N"
            ' The rename runs only when no duplicate was flagged and the number changed.
            ' RenameFile takes a bare new name, so OPIDIR & "OLD1.MDB" becomes "NEW1.MDB" in the
            ' same folder, and PINO keeps the trimmed new number.
            If ProSinMdl01.HH1 <> "Y" Then
                If Trim(ExpTableStru.OPINO) <> Trim(Text30.Text) Then
                    ExpTableStru.PINO = Trim(Text30.Text)
                    If ProSinMdl01.Para = "PIR" Then
                        My.Computer.FileSystem.RenameFile(ProSinMdl01.OPIDIR & ExpTableStru.OPINO & ".MDB", ExpTableStru.PINO & ".MDB")
                    End If
                    If ProSinMdl01.Para = "QTR" Then
                        My.Computer.FileSystem.RenameFile(ProSinMdl01.OQtDir & ExpTableStru.OPINO & ".MDB", ExpTableStru.PINO & ".MDB")
                    End If
                End If
            End If

            If Trim(ExpTableStru.OCSTM) <> Trim(ExpTableStru.MCSTM) Then
                If Trim(Dir(ProSinMdl01.OCstmDir & ExpTableStru.OCSTM & ".MDB", FileAttribute.Normal)) <> "" Then
                End If
            End If
            If Trim(ExpTableStru.OCNTY) <> Trim(ExpTableStru.MCNTY) Then
                If Trim(Dir(ProSinMdl01.OCntyDir & ExpTableStru.OCNTY & ".MDB", FileAttribute.Normal)) <> "" Then
                End If
            End If

            ' Only this success path clears the duplicate flag before the form closes.
            ProSinMdl01.HH1 = ""
            ' The message says the record is changed but not yet loaded into the quotation
            ' history, and that the user must run the quotation/P/I to Excel step for that.
            MsgBox("記錄已經修改好了 !!!! 還沒灌進報價歷史記錄檔, 請自行用 報價,P/I 轉EXCEL 灌進去 !!")
            Me.Close()
            EXPALL.Show()
        Else
            ' Reached when the seek finds no record, so no field is written and no file is
            ' renamed.
            MsgBox("有問題, 記錄並未修改好 !!!!")
            ProSinMdl01.Rs2.Close()
            ProSinMdl01.RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub

    ''' <summary>
    ''' Each click handler stores its box's position in T1. The handlers differ only in that number.
    ''' </summary>
    Private Sub Text30_Click(sender As System.Object, e As System.EventArgs) Handles Text30.Click
        T1 = 0
    End Sub

    Private Sub Text31_Click(sender As System.Object, e As System.EventArgs) Handles Text31.Click
        T1 = 1
    End Sub

    Private Sub Text32_Click(sender As System.Object, e As System.EventArgs) Handles Text32.Click
        T1 = 2
    End Sub

    Private Sub Text33_Click(sender As System.Object, e As System.EventArgs) Handles Text33.Click
        T1 = 3
    End Sub

    Private Sub Text34_Click(sender As System.Object, e As System.EventArgs) Handles Text34.Click
        T1 = 4
    End Sub

    Private Sub Text35_Click(sender As System.Object, e As System.EventArgs) Handles Text35.Click
        T1 = 5
    End Sub

    Private Sub Text36_Click(sender As System.Object, e As System.EventArgs) Handles Text36.Click
        T1 = 6
    End Sub

    Private Sub Text37_Click(sender As System.Object, e As System.EventArgs) Handles Text37.Click
        T1 = 7
    End Sub

    Private Sub Text38_Click(sender As System.Object, e As System.EventArgs) Handles Text38.Click
        T1 = 8
    End Sub

    Private Sub Text39_Click(sender As System.Object, e As System.EventArgs) Handles Text39.Click
        T1 = 9
    End Sub

    Private Sub Text310_Click(sender As System.Object, e As System.EventArgs) Handles Text310.Click
        T1 = 10
    End Sub

    Private Sub Text311_Click(sender As System.Object, e As System.EventArgs) Handles Text311.Click
        T1 = 11
    End Sub

    Private Sub Text312_Click(sender As System.Object, e As System.EventArgs) Handles Text312.Click
        T1 = 12
    End Sub

    Private Sub Text313_Click(sender As System.Object, e As System.EventArgs) Handles Text313.Click
        T1 = 13
    End Sub

    Private Sub Text314_Click(sender As System.Object, e As System.EventArgs) Handles Text314.Click
        T1 = 14
    End Sub

    Private Sub Text315_Click(sender As System.Object, e As System.EventArgs) Handles Text315.Click
        T1 = 15
    End Sub
    Private Sub Text316_Click(sender As System.Object, e As System.EventArgs) Handles Text316.Click
        T1 = 16
    End Sub

    Private Sub Text317_Click(sender As System.Object, e As System.EventArgs) Handles Text317.Click
        T1 = 17
    End Sub

    Private Sub Text318_Click(sender As System.Object, e As System.EventArgs) Handles Text318.Click
        T1 = 18
    End Sub

    Private Sub Text319_Click(sender As System.Object, e As System.EventArgs) Handles Text319.Click
        T1 = 19
    End Sub

    Private Sub Text320_Click(sender As System.Object, e As System.EventArgs) Handles Text320.Click
        T1 = 20
    End Sub

    Private Sub Text30_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Text30.MouseMove
        If ExpBrarorexA.TimerClose = "Y" Then
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then

            End If
        End If
    End Sub
End Class
