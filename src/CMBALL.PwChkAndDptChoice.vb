' Runs the user check at login, loads one user's menu rights, shows the expiry notice and builds
' the department picker. FstPwChk and ChkUserRight both open the USERLIST table into the shared
' Rs. They open a new Jet connection in ConnUser unless ConOPUser is "Y", in which case they reuse
' the ConnUser already there. FstPwChk adds a default user if the table is empty, then calls
' UserChk. ChkUserRight seeks the name typed in Text10 and copies its R-columns into the
' Menu0..Menu12 arrays. DptAsk lays out the department options; clicking one, or confirming, sets
' DptChoose and then calls DistFile and FirstTime.
Imports ADODB
Partial Public Class CMBALL
    Inherits System.Windows.Forms.Form

    Public Sub FstPwChk()

        ' Hides Label110, Label111, Text10 and Text11; the name is built from the loop index, so
        ' I=1 gives "Label111" and "Text11".
        Dim I%
        For I = 0 To 1
            Controls("Label1" + (I + 10).ToString).Visible = False
            Controls("Text1" + I.ToString).Visible = False
        Next
        ' ExpUserList runs only when no shared user connection is in use.
        If ConOPUser <> "Y" Then
            ExpUserList()
        End If
        ' In the "Y" branch ConnUser is not touched, so it must already be open before this call
        ' or Rs.Open below fails.
        If ConOPUser <> "Y" Then
            ConnUser = New ADODB.Connection
            Rs = New Recordset
            ' SOFTTYPE "MFA" picks CMBALL.MDB and anything else picks EXPALL.MDB; the trailing
            ' semicolon ends the Data Source part of the connection string.
            If SOFTTYPE = "MFA" Then
                Mdb = ExpTableStru.AlldtaDir + "CMBALL.MDB;"
            Else
                Mdb = ExpTableStru.AlldtaDir + "EXPALL.MDB" + ";"
            End If
            SqlString = "USERLIST"
            ConnUser.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        Else
            Rs = New Recordset
            If SOFTTYPE = "MFA" Then
                Mdb = ExpTableStru.AlldtaDir + "CMBALL.MDB;"
            Else
                Mdb = ExpTableStru.AlldtaDir + "EXPALL.MDB" + ";"
            End If
            SqlString = "USERLIST"
        End If
        ' A server-side keyset cursor opened with adCmdTableDirect treats SqlString as a table
        ' name, and it lets RecordCount report a real count.
        Rs.CursorLocation = CursorLocationEnum.adUseServer
        Rs.Open(SqlString, ConnUser, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' An empty table gets one record: USER with a blank password, CLASS 999 and DEPT 1. CLASS
        ' 999 makes ChkUserRight fill that user's blank columns with "Y".
        If Rs.RecordCount = 0 Then
            Rs.AddNew()
            Rs.Fields("ITMREC").Value = 1
            Rs.Fields("USERNAME").Value = "USER"
            Rs.Fields("PWD").Value = ""
            Rs.Fields("CLASS").Value = 999
            Rs.Fields("DEPT").Value = 1
            Rs.Fields("MARK").Value = ""
            Rs.Fields("EXTRA").Value = 0
            Rs.Update()
            MsgBox("使用者尚未設定, 請立刻記下系統預設使用者為 USER  不用密碼 !! 進系統後請儘速重設使用者及密碼 !!")
        End If
        ' Rs is closed before UserChk runs, so UserChk cannot rely on this open recordset.
        Rs.Close()
        UserChk()

    End Sub
    Public Sub ChkUserRight()

        Dim RWNO#, I#, J%
        Dim RWFIE As Object, FileStr As Object

        ' Unlike FstPwChk, this closes an open private connection before replacing it with a new
        ' one.
        If ConOPUser <> "Y" Then
            If ConnUser IsNot Nothing AndAlso ConnUser.State = ObjectStateEnum.adStateOpen Then ConnUser.Close()
            ConnUser = New ADODB.Connection
            Rs = New Recordset
            If SOFTTYPE = "MFA" Then
                Mdb = ExpTableStru.AlldtaDir + "CMBALL.MDB;"
            Else
                Mdb = ExpTableStru.AlldtaDir + "EXPALL.MDB" + ";"
            End If
            SqlString = "USERLIST"
            ConnUser.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & " Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        Else
            Rs = New Recordset
            If SOFTTYPE = "MFA" Then
                Mdb = ExpTableStru.AlldtaDir + "CMBALL.MDB;"
            Else
                Mdb = ExpTableStru.AlldtaDir + "EXPALL.MDB" + ";"
            End If
            SqlString = "USERLIST"
        End If
        Rs.CursorLocation = CursorLocationEnum.adUseServer
        Rs.Open(SqlString, ConnUser, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Requery re-runs the table open so the keyset reflects the table's current rows,
        ' including a default user just added by FstPwChk.
        Rs.Requery()
        ' ADO Seek needs a named index together with the server cursor and adCmdTableDirect set
        ' above; it moves to the first row whose USERNAME equals Text10.
        Rs.Index = "USERNAME"
        Rs.Seek(Text10.Text, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs.EOF Then
            ' Each null field is replaced and saved at once: type 202 (adVarWChar) becomes "", and
            ' any other type becomes 0.
            For J = 0 To Rs.Fields.Count - 1
                If IsDBNull(Rs.Fields(J).Value) Then
                    If Rs.Fields(J).Type = 202 Then
                        Rs.Fields(J).Value = ""
                    Else
                        Rs.Fields(J).Value = 0
                    End If
                    Rs.Update()
                End If
                ' For a CLASS 999 user, each field at ordinal 7 or later that is blank is set to
                ' "Y". A null text field was just turned into "", so it gets "Y" here; a null
                ' numeric field became 0, and Trim gives "0", so it stays 0.
                If Rs.Fields("CLASS").Value = 999 Then
                    If J >= 7 Then
                        If IsDBNull(Rs.Fields(J).Value) Or Trim(Rs.Fields(J).Value) = "" Then
                            Rs.Fields(J).Value = "Y"
                            Rs.Update()
                        End If
                    End If
                End If
            Next
            ' The column name is "R", the row number padded to two digits, then the item index.
            ' RWNO 3 with I 5 gives "R035"; RWNO 12 with I 14 gives "R1214".
            For RWNO = 0 To 12
                If RWNO < 10 Then
                    RWFIE = "R0" + RWNO.ToString
                Else
                    RWFIE = "R" + RWNO.ToString
                End If
                For I = 0 To 14
                    FileStr = RWFIE & I
                    ' Each row number fills one array, Menu0 to Menu12, with 15 entries at indices
                    ' 0 to 14.
                    If RWNO = 0 Then Menu0(I) = Rs.Fields(FileStr).Value
                    If RWNO = 1 Then Menu1(I) = Rs.Fields(FileStr).Value
                    If RWNO = 2 Then Menu2(I) = Rs.Fields(FileStr).Value
                    If RWNO = 3 Then Menu3(I) = Rs.Fields(FileStr).Value
                    If RWNO = 4 Then Menu4(I) = Rs.Fields(FileStr).Value
                    If RWNO = 5 Then Menu5(I) = Rs.Fields(FileStr).Value
                    If RWNO = 6 Then Menu6(I) = Rs.Fields(FileStr).Value
                    If RWNO = 7 Then Menu7(I) = Rs.Fields(FileStr).Value
                    If RWNO = 8 Then Menu8(I) = Rs.Fields(FileStr).Value
                    If RWNO = 9 Then Menu9(I) = Rs.Fields(FileStr).Value
                    If RWNO = 10 Then Menu10(I) = Rs.Fields(FileStr).Value
                    If RWNO = 11 Then Menu11(I) = Rs.Fields(FileStr).Value
                    If RWNO = 12 Then Menu12(I) = Rs.Fields(FileStr).Value
                Next
            Next
        Else
            ' An unknown user name ends the whole program after the message, so Rs.Close below
            ' runs only when a match was found.
            MsgBox("WRONG !!!!!")
            End
        End If
        Rs.Close()

    End Sub
    Public Sub RequestReg()

        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. The text says the usage
        ' period has ended and payment is needed to continue.
        Label19.Visible = True
        Label19.Top = (ScrRate) * 1000
        Label19.Left = (ScrRate2) * 900
        Label19.Height = (ScrRate) * 2200
        Label19.Width = (ScrRate2) * 7800
        Label19.Text = "您的使用時間已經到期了. 您需要付費後才能繼續使用本系統 !" + vbCrLf + vbCrLf

    End Sub
    Public Sub DptAsk()

        Dim I%
        ' The department count comes from NETORSIN: a 5-character value uses its 4th and 5th
        ' characters as two digits, and any other length uses only the 4th. A non-numeric digit
        ' makes CDbl throw.
        If Len(Trim(NETORSIN)) = 5 Then
            DptQty = CInt(CDbl(Mid(NETORSIN, 4, 2)))
        Else
            DptQty = CInt(CDbl(Mid(NETORSIN, 4, 1)))
        End If
        FramDpt.Visible = True
        FramDpt.Text = "請選擇您要進入的部門"
        FramDpt.Width = 3000 * (ScrRate2)
        FramDpt.Left = 2800 * (ScrRate2)
        ' Fewer departments push the frame lower. With ScrRate 1 and DptQty 3, Top is 600 + 1000/2
        ' = 1100 and Height is 3*300 + 600 = 1500.
        FramDpt.Top = ScrRate * 600 + (ScrRate * 3000 / DptQty) / 2
        FramDpt.Height = (ScrRate * 300) * DptQty + 600 * ScrRate
        ' Options are found by name ("Option1" + I), so I=10 finds Option110. Captions exist for
        ' DPT1 to DPT10.
        For I = 1 To DptQty
            FramDpt.Controls("Option1" + I.ToString).Visible = True
            FramDpt.Controls("Option1" + I.ToString).Left = (ScrRate2) * 150
            FramDpt.Controls("Option1" + I.ToString).Top = ScrRate * 300 + (ScrRate * (I - 1) * 300)
            FramDpt.Controls("Option1" + I.ToString).Height = (ScrRate) * 300
            FramDpt.Controls("Option1" + I.ToString).Width = (ScrRate2) * 2700
            If I = 1 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT1
            If I = 2 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT2
            If I = 3 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT3
            If I = 4 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT4
            If I = 5 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT5
            If I = 6 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT6
            If I = 7 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT7
            If I = 8 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT8
            If I = 9 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT9
            If I = 10 Then FramDpt.Controls("Option1" + I.ToString).Text = DPT10
        Next I
        ' Department 1 is preselected, so confirming without clicking enters department 1.
        Option11.Checked = True
        DptChoose = "1"
        CmdChoDpt.Visible = True
        CmdChoDpt.Left = FramDpt.Left
        ' The confirm button sits directly under the frame and has the same width.
        CmdChoDpt.Top = FramDpt.Top + FramDpt.Height
        CmdChoDpt.Width = FramDpt.Width
        CmdChoDpt.Height = ScrRate * 400
        CmdChoDpt.Text = "選好部門後請點此進系統 !"

    End Sub
    ''' <summary>
    ''' Clicking an option enters that department at once: it sets DptChoose, runs DistFile, sets
    ''' MAUT "4" and FRMCHG "2", then calls FirstTime. Options 12 to 110 below repeat this with
    ''' their own number.
    ''' </summary>
    Private Sub Option11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option11.Click

        Option11.Checked = True
        DptChoose = "1"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option12.Click

        Option12.Checked = True
        DptChoose = "2"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option13.Click

        Option13.Checked = True
        DptChoose = "3"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option14.Click

        Option14.Checked = True
        DptChoose = "4"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option15.Click

        Option15.Checked = True
        DptChoose = "5"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option16.Click

        Option16.Checked = True
        DptChoose = "6"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option17.Click

        Option17.Checked = True
        DptChoose = "7"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub OPtion18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPtion18.Click

        OPtion18.Checked = True
        DptChoose = "8"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub Option19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option19.Click

        Option19.Checked = True
        DptChoose = "9"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    ''' <summary>
    ''' DptChoose is "10" here, two characters, unlike the single-digit values of the other options.
    ''' </summary>
    Private Sub Option110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option110.Click

        Option110.Checked = True
        DptChoose = "10"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()

    End Sub
    Private Sub CmdChoDpt_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdChoDpt.Click

        Dim I%
        FramDpt.Visible = False
        CmdChoDpt.Visible = False
        ' Hides only the options that DptAsk showed, 1 to DptQty.
        For I = 1 To DptQty
            FramDpt.Controls("Option1" + I.ToString).Visible = False
        Next I
        ' Other departments already ran DistFile and FirstTime in their click handler. Department
        ' 1 is set by default without a click, so it is entered here instead. FstPwChk follows in
        ' every case.
        If DptChoose = "1" Then
            DistFile()
            MAUT = "4"
            FRMCHG = "2"
            FirstTime()
        End If
        FstPwChk()

    End Sub
    Private Sub CmdNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNet.Click

        ' "NET" and "SIN" in GoVer choose the mode MainForm starts with; Timer1 is stopped first
        ' so it cannot fire during the switch.
        GoVer = "NET"
        ExpBrarorexA.TutorStatus = "N"
        LblExp0.Visible = False
        Timer1.Stop()
        Timer1.Enabled = False
        MainForm()

    End Sub
    Private Sub CmdSin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSin.Click

        GoVer = "SIN"
        ' Only the SIN path also sets SINDEPT.
        SINDEPT = "SIN"
        LblExp0.Visible = False
        ExpBrarorexA.TutorStatus = "N"
        Timer1.Stop()
        Timer1.Enabled = False
        MainForm()

    End Sub
    Private Sub CmdNoteBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNoteBook.Click

        BtnLocal.Visible = True
        ' Both buttons stack above CmdNoteBook with the same width. BtnLocal spans 800 to 450
        ' units above it, and BtnVm spans 400 to 50 units above it, leaving a 50-unit gap between
        ' each.
        BtnLocal.Top = (CmdNoteBook.Top - (ScrRate * 800))
        BtnLocal.Left = CmdNoteBook.Left
        BtnLocal.Height = ScrRate * 350
        BtnLocal.Width = CmdNoteBook.Width
        BtnLocal.Text = "從你自己的電腦進入"
        BtnVm.Visible = True
        BtnVm.Top = (CmdNoteBook.Top - (ScrRate * 400))
        BtnVm.Left = CmdNoteBook.Left
        BtnVm.Height = ScrRate * 350
        BtnVm.Width = CmdNoteBook.Width
        BtnVm.Text = "從虛擬機器進入"

    End Sub
End Class
