' PiQtRcAmd saves the edits made on this form to one P/I or quotation header record and, when its
' number changes, renames that document's own .MDB file to match. It seeks the record in Rs2 by
' the old number in OPINO and fills any null fields with empty or zero values. It then writes each
' text box into its field, using a default when the box is blank, and copies many of the values
' into module variables such as MCSTM, MCNTY and MRATE. Rs2 must be open with a PINUMBER index
' before the call, because the method closes it and sets RsOp2 to "N" on both exits. The click
' handlers only record in T1 which text box was clicked last.
Option Strict Off
Option Explicit On
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the text box clicked last: 0 for Text30, 1 for Text31, up to 20 for Text320. Only
    ''' the click handlers below set it.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Set to "Y" in PiQtRcAmd once every field has been assigned, just before the final Update.
    ''' </summary>
    Dim MINTGE As String

    ''' <summary>
    ''' Ends by closing this form and showing EXPALL, whether or not the record was found.
    ''' </summary>
    Public Sub PiQtRcAmd()
        ' A blank number stops the method before anything is touched, and focus returns to the
        ' number box.
        If Trim(Text30.Text) = "" Then
            MsgBox("官票, 報價號碼不得空白, 請重新來過 !!!")
            Text30.Focus()
            Return
        End If
        ' Para picks the folder: "PIR" uses OPIDIR and "QTR" uses OQtDir. For example, Para "PIR"
        ' and Text30 " AB12 " give OPIDIR & "AB12.MDB". Any other Para leaves DbsNameA as it was.
        If Para = "PIR" Then DbsNameA = OPIDIR & Trim(Text30.Text) & ".MDB"
        If Para = "QTR" Then DbsNameA = OQtDir & Trim(Text30.Text) & ".MDB"


        ' The file check runs only when the typed number differs from OPINO. Dir returns the file
        ' name when the file exists and "" when it does not, so HH1 becomes "Y" only when the new
        ' number already has a file.
        If Trim(OPINO) <> Trim(Text30.Text) Then
            If Trim(Dir(DbsNameA)) <> "" Then HH1 = "Y"
        End If

        ' The method carries on after this message. HH1 = "Y" later stops both the PINUMBER change
        ' and the file rename, while every other field is still saved.
        If HH1 = "Y" Then MsgBox("系統中已經有這張 P/I 或 報價單的擋案了, 不能改成 " & Text30.Text & " 這個號碼  !!!!")

        ' Seek with adSeekFirstEQ lands on the first record whose PINUMBER equals OPINO. When
        ' nothing matches, EOF is True and the Else branch at the end runs.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(OPINO, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            Dim I As Integer
            ' Replaces each null: an adVarWChar field gets "", and a field of any other type gets
            ' 0. This first Update saves that pass before the new values are assigned.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(I).Value = ""
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                End If
            Next I
            Rs2.Update()

            If HH1 <> "Y" Then
                If Trim(Text30.Text) <> "" Then
                    ' The number is stored trimmed and in upper case, so "ab12 " becomes "AB12".
                    Rs2.Fields("PINUMBER").Value = UCase(Trim(Text30.Text))
                Else
                    Rs2.Fields("PINUMBER").Value = "NOPINO"
                End If
            End If

            ' Blank boxes get a default here, and MCSTM holds the customer value for later code.
            ' MCSTM keeps the text without trimming or upper case, while the field gets the
            ' upper-case text.
            If Trim(Text31.Text) <> "" Then
                Rs2.Fields("TLE").Value = UCase(Text31.Text)
                MCSTM = Text31.Text
            Else
                Rs2.Fields("TLE").Value = "NOCUSTOMER"
                MCSTM = "NOCUSTOMER"
            End If
            ' MCNTY keeps the trimmed text without upper case, while the field gets the upper-case
            ' text.
            If Trim(Text32.Text) = "" Then
                Rs2.Fields("COUNTRY").Value = "NOHAVE"
                MCNTY = "NOHAVE"
            Else
                Rs2.Fields("COUNTRY").Value = UCase(Text32.Text)
                MCNTY = Trim(Text32.Text)
            End If
            ' A blank date is saved as Today. Any other text is assigned exactly as typed.
            If Trim(Text33.Text) = "" Then
                Rs2.Fields("DATE").Value = Today
            Else
                Rs2.Fields("DATE").Value = Text33.Text
            End If
            If Trim(Text34.Text) = "" Then
                Rs2.Fields("TERMS").Value = ""
            Else
                Rs2.Fields("TERMS").Value = Text34.Text
            End If
            ' When Text35 is blank, PTERM takes the text of Text34, so both fields end up with the
            ' same value.
            If Trim(Text35.Text) = "" Then
                Rs2.Fields("PTERM").Value = Text34.Text
                MPTERM = Text34.Text
            Else
                Rs2.Fields("PTERM").Value = Text35.Text
                MPTERM = Text35.Text
            End If
            If Trim(Text36.Text) = "" Then
                Rs2.Fields("QDLR").Value = ""
                MQDLR = ""
            Else
                Rs2.Fields("QDLR").Value = Text36.Text
                MQDLR = Text36.Text
            End If
            ' The same pattern is used for RATE, QRAT, FREIGHT, INSUR and QPFT: blank or
            ' non-numeric text saves 0, and anything else goes through CDbl. For example, "1.5"
            ' gives 1.5 and "abc" gives 0. The module variable gets the same number.
            If Trim(Text37.Text) = "" Or IsNumeric(Text37.Text) = False Then
                Rs2.Fields("RATE").Value = 0
                MRATE = 0
            Else
                Rs2.Fields("RATE").Value = CDbl(Text37.Text)
                MRATE = CDbl(Text37.Text)
            End If

            If Trim(Text38.Text) = "" Or IsNumeric(Text38.Text) = False Then
                Rs2.Fields("QRAT").Value = 0
                MQRAT = 0
            Else
                Rs2.Fields("QRAT").Value = CDbl(Text38.Text)
                MQRAT = CDbl(Text38.Text)
            End If
            If Trim(Text39.Text) = "" Or IsNumeric(Text39.Text) = False Then
                Rs2.Fields("FREIGHT").Value = 0
                MFRT = 0
            Else
                Rs2.Fields("FREIGHT").Value = CDbl(Text39.Text)
                MFRT = CDbl(Text39.Text)
            End If
            If Trim(Text310.Text) = "" Or IsNumeric(Text310.Text) = False Then
                Rs2.Fields("INSUR").Value = 0
                MINS = 0
            Else
                Rs2.Fields("INSUR").Value = CDbl(Text310.Text)
                MINS = CDbl(Text310.Text)
            End If

            ' Blank AM defaults to "2", and blank QCAC below defaults to "4". MDCI and MCAC mirror
            ' what is saved.
            If Trim(Text311.Text) = "" Then
                Rs2.Fields("AM").Value = "2"
                MDCI = "2"
            Else
                Rs2.Fields("AM").Value = Text311.Text
                MDCI = Text311.Text
            End If

            If Trim(Text312.Text) = "" Or IsNumeric(Text312.Text) = False Then
                Rs2.Fields("QPFT").Value = 0
                MPFT = 0
            Else
                Rs2.Fields("QPFT").Value = CDbl(Text312.Text)
                MPFT = CDbl(Text312.Text)
            End If
            If Trim(Text313.Text) = "" Then
                Rs2.Fields("QCAC").Value = "4"
                MCAC = "4"
            Else
                Rs2.Fields("QCAC").Value = Text313.Text
                MCAC = Text313.Text
            End If
            If Trim(Text314.Text) = "" Then
                Rs2.Fields("MAKER").Value = ""
            Else
                Rs2.Fields("MAKER").Value = Text314.Text
            End If

            If Trim(Text315.Text) = "" Then
                Rs2.Fields("KEYIN").Value = ""
            Else
                Rs2.Fields("KEYIN").Value = Text315.Text
            End If
            ' Text316 fills both CUSTOMER and LCCSTM. In the same way, Text317 fills ADDRESS and
            ' LCADA, and Text318 fills CITY and LCADB.
            If Trim(Text316.Text) = "" Then
                Rs2.Fields("CUSTOMER").Value = ""
            Else
                Rs2.Fields("CUSTOMER").Value = Text316.Text
            End If
            If Trim(Text316.Text) = "" Then
                Rs2.Fields("LCCSTM").Value = ""
            Else
                Rs2.Fields("LCCSTM").Value = Text316.Text
            End If
            If Trim(Text317.Text) = "" Then
                Rs2.Fields("ADDRESS").Value = ""
                Rs2.Fields("LCADA").Value = ""
            Else
                Rs2.Fields("ADDRESS").Value = Text317.Text
                Rs2.Fields("LCADA").Value = Text317.Text
            End If
            If Trim(Text318.Text) = "" Then
                Rs2.Fields("CITY").Value = ""
                Rs2.Fields("LCADB").Value = ""
            Else
                Rs2.Fields("CITY").Value = Text318.Text
                Rs2.Fields("LCADB").Value = Text318.Text
            End If

            ' A blank SHMK depends on Version: "CN" gives "2", and anything else gives "1". FRTCAC
            ' holds the same value.
            If Trim(Text319.Text) = "" Then
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                Rs2.Fields("SHMK").Value = Text319.Text
                FRTCAC = Text319.Text
            End If

            ' CaseType "ST" sends Text320 to ODRNBR, and any other CaseType sends it to CSODR.
            ' There is no blank check here, so empty text is stored as "".
            If CaseType = "ST" Then
                Rs2.Fields("ODRNBR").Value = Text320.Text
            Else
                Rs2.Fields("CSODR").Value = Text320.Text
            End If
            ' SHMK1 to SHMK10 come in order from Text321 to Text330, and a blank box saves "".
            If Trim(Text321.Text) = "" Then
                Rs2.Fields("SHMK1").Value = ""
            Else
                Rs2.Fields("SHMK1").Value = Text321.Text
            End If
            If Trim(Text322.Text) = "" Then
                Rs2.Fields("SHMK2").Value = ""
            Else
                Rs2.Fields("SHMK2").Value = Text322.Text
            End If
            If Trim(Text323.Text) = "" Then
                Rs2.Fields("SHMK3").Value = ""
            Else
                Rs2.Fields("SHMK3").Value = Text323.Text
            End If
            If Trim(Text324.Text) = "" Then
                Rs2.Fields("SHMK4").Value = ""
            Else
                Rs2.Fields("SHMK4").Value = Text324.Text
            End If
            If Trim(Text325.Text) = "" Then
                Rs2.Fields("SHMK5").Value = ""
            Else
                Rs2.Fields("SHMK5").Value = Text325.Text
            End If
            If Trim(Text326.Text) = "" Then
                Rs2.Fields("SHMK6").Value = ""
            Else
                Rs2.Fields("SHMK6").Value = Text326.Text
            End If
            If Trim(Text327.Text) = "" Then
                Rs2.Fields("SHMK7").Value = ""
            Else
                Rs2.Fields("SHMK7").Value = Text327.Text
            End If
            If Trim(Text328.Text) = "" Then
                Rs2.Fields("SHMK8").Value = ""
            Else
                Rs2.Fields("SHMK8").Value = Text328.Text
            End If
            If Trim(Text329.Text) = "" Then
                Rs2.Fields("SHMK9").Value = ""
            Else
                Rs2.Fields("SHMK9").Value = Text329.Text
            End If
            If Trim(Text330.Text) = "" Then
                Rs2.Fields("SHMK10").Value = ""
            Else
                Rs2.Fields("SHMK10").Value = Text330.Text
            End If
            ' PUMRK is left unchanged only when the box reads "P" after trimming and upper case.
            ' For example, " p" keeps the old value, "x" saves "X" and a blank box saves "".
            If UCase(Trim(Text331.Text)) <> "P" Then
                Rs2.Fields("PUMRK").Value = UCase(Trim(Text331.Text))
            End If

            MINTGE = "Y"

            ' This Update saves all the new values. RsOp2 = "N" records that Rs2 is now closed.
            Rs2.Update()
            Rs2.Close()
            RsOp2 = "N"

            ' The rename runs only when there was no clash and the number changed. RenameFile
            ' takes only the new file name, so the file keeps its folder: for example, OPIDIR &
            ' "OLD1.MDB" becomes "NEW1.MDB" in OPIDIR.
            If HH1 <> "Y" Then
                If Trim(OPINO) <> Trim(Text30.Text) Then
                    PINO = Trim(Text30.Text)
                    If Para = "PIR" Then My.Computer.FileSystem.RenameFile(OPIDIR & OPINO & ".MDB", PINO & ".MDB")
                    If Para = "QTR" Then My.Computer.FileSystem.RenameFile(OQtDir & OPINO & ".MDB", PINO & ".MDB")
                End If
            End If


            If Trim(OCSTM) <> Trim(MCSTM) Then
                If Trim(Dir(OCstmDir & OCSTM & ".MDB")) <> "" Then
                End If

            End If

            If Trim(OCNTY) <> Trim(MCNTY) Then
                If Trim(Dir(OCntyDir & OCNTY & ".MDB")) <> "" Then
                End If
            End If
            ' Clearing HH1 means a later call starts without the clash flag. This reset happens
            ' only on this path.
            HH1 = ""

            ' The message asks the user to load the record into the quotation history separately,
            ' since this method does not do it.
            MsgBox("記錄已經修改好了 !!!! 還沒灌進報價歷史記錄檔, 請自行用 報價,P/I 轉EXCEL 灌進去 !!")
            Me.Close()
            EXPALL.Show()

        Else
            ' The number in OPINO was not found, so nothing has been written. The recordset is
            ' still closed and the form returns to EXPALL.
            MsgBox("有問題, 記錄並未修改好 !!!!")
            Rs2.Close()
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If

    End Sub





    ''' <summary>
    ''' Each handler from here to Text320_Click stores its box's position in T1, counting from 0 for
    ''' Text30.
    ''' </summary>
    Private Sub Text30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text30.Click
        T1 = 0
    End Sub

    Private Sub Text31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text31.Click
        T1 = 1
    End Sub


    Private Sub Text32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text32.Click
        T1 = 2
    End Sub

    Private Sub Text33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text33.Click
        T1 = 3
    End Sub

    Private Sub Text34_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text34.Click
        T1 = 4
    End Sub

    Private Sub Text35_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text35.Click
        T1 = 5
    End Sub

    Private Sub Text36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text36.Click
        T1 = 6
    End Sub

    Private Sub Text37_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text37.Click
        T1 = 7
    End Sub

    Private Sub Text38_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text38.Click
        T1 = 8
    End Sub

    Private Sub Text39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text39.Click
        T1 = 9
    End Sub

    Private Sub Text310_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text310.Click
        T1 = 10
    End Sub

    Private Sub Text311_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text311.Click
        T1 = 11
    End Sub

    Private Sub Text312_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text312.Click
        T1 = 12
    End Sub

    Private Sub Text313_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text313.Click
        T1 = 13
    End Sub

    Private Sub Text314_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text314.Click
        T1 = 14
    End Sub

    Private Sub Text315_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text315.Click
        T1 = 15
    End Sub

    Private Sub Text316_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text316.Click
        T1 = 16
    End Sub

    Private Sub Text317_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text317.Click
        T1 = 17
    End Sub

    Private Sub Text318_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text318.Click
        T1 = 18
    End Sub

    Private Sub Text319_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text319.Click
        T1 = 19
    End Sub

    Private Sub Text320_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text320.Click
        T1 = 20
    End Sub


    Private Sub Text30_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Text30.MouseMove

    End Sub
End Class
