' Handles the start-up choices on the EXPALL form: which department to work in and which version
' or connection route to enter by. Each department option stores its number in DptChoose and a
' matching NET code in NETORSIN, then calls DistFile and FirstTime. CmdChoDpt then hides the
' department picker and moves on to the password check. The version buttons record their choice in
' GoVer, stop Timer1 and hand control to MainForm. The local and VM routes first open the
' connection-record database into shared recordsets. CstmListOldToNew rotates the customer-list
' files and copies customers that are missing from the new list.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every department option below follows the same order. DptChoose and NETORSIN are set before
    ''' DistFile is called, and MAUT and FRMCHG are set before FirstTime, so both calls run with
    ''' this department's values in place. Option N gives DptChoose "N" and NETORSIN "NETN"; for
    ''' example, Option13 gives "3" and "NET3".
    ''' </summary>
    Private Sub Option11_Click(sender As Object, e As EventArgs) Handles Option11.Click
        Option11.Checked = True
        DptChoose = "1"
        NETORSIN = "NET1"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub
    Private Sub Option12_Click(sender As Object, e As EventArgs) Handles Option12.Click
        Option12.Checked = True
        DptChoose = "2"
        NETORSIN = "NET2"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub
    Private Sub Option13_Click(sender As Object, e As EventArgs) Handles Option13.Click
        Option13.Checked = True
        DptChoose = "3"
        NETORSIN = "NET3"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    Private Sub Option14_Click(sender As Object, e As EventArgs) Handles Option14.Click
        Option14.Checked = True
        DptChoose = "4"
        NETORSIN = "NET4"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    Private Sub Option15_Click(sender As Object, e As EventArgs) Handles Option15.Click
        Option15.Checked = True
        DptChoose = "5"
        NETORSIN = "NET5"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    Private Sub Option16_Click(sender As Object, e As EventArgs) Handles Option16.Click
        Option16.Checked = True
        DptChoose = "6"
        NETORSIN = "NET6"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    Private Sub Option17_Click(sender As Object, e As EventArgs) Handles Option17.Click
        Option17.Checked = True
        DptChoose = "7"
        NETORSIN = "NET7"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    Private Sub OPtion18_Click(sender As Object, e As EventArgs) Handles OPtion18.Click
        OPtion18.Checked = True
        DptChoose = "8"
        NETORSIN = "NET8"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    Private Sub Option19_Click(sender As Object, e As EventArgs) Handles Option19.Click
        Option19.Checked = True
        DptChoose = "9"
        NETORSIN = "NET9"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    ''' <summary>
    ''' The tenth option breaks the one-digit naming pattern: its control is Option110 and its
    ''' values are "10" and "NET10".
    ''' </summary>
    Private Sub Option110_Click(sender As Object, e As EventArgs) Handles Option110.Click
        Option110.Checked = True
        DptChoose = "10"
        NETORSIN = "NET10"
        DistFile()
        MAUT = "4"
        FRMCHG = "2"
        FirstTime()
    End Sub

    ''' <summary>
    ''' Closes the department picker by hiding the frame, this button and each option control. It
    ''' then runs the password check, or for CaseType "STA" it marks the password as accepted
    ''' without checking.
    ''' </summary>
    Private Sub CmdChoDpt_Click1(sender As Object, e As EventArgs) Handles CmdChoDpt.Click
        FramDpt.Visible = False
        CmdChoDpt.Visible = False
        ' Names are built as "Option1" plus the index, so I = 8 gives "Option18" and I = 10 gives
        ' "Option110". The ControlCollection key lookup ignores case, which lets "Option18" find
        ' the control named OPtion18.
        For I = 1 To DptQty
            FramDpt.Controls("Option1" & CStr(I)).Visible = False
        Next

        ' Only the first option is re-applied here, because any other option already applied its
        ' values in its own Click handler. Unlike that handler, this step leaves MAUT and FRMCHG
        ' alone and does not call FirstTime.
        If Option11.Checked = True Then
            DptChoose = "1"
            NETORSIN = "NET1"
            DistFile()
        End If
        If CaseType <> "STA" Then
            If TST = "Y" Then
                FstPwChk()
            Else
                FstPwChk()
            End If
        Else
            PwdOk = "Y"
        End If
    End Sub


    ''' <summary>
    ''' The NET, SIN and NOTE buttons differ only in the GoVer value they store, plus SINDEPT for
    ''' SIN. Each one stops and disables Timer1, which CmdBig starts, before MainForm runs.
    ''' </summary>
    Private Sub CmdNet_Click(sender As Object, e As EventArgs) Handles CmdNet.Click
        GoVer = "NET"
        TutorStatus = "N"
        LblExp0.Visible = False
        Timer1.Stop()
        Timer1.Enabled = False
        MainForm()
    End Sub
    Private Sub CmdSin_Click(sender As Object, e As EventArgs) Handles CmdSin.Click
        GoVer = "SIN"
        SINDEPT = "SIN"
        LblExp0.Visible = False
        TutorStatus = "N"
        Timer1.Stop()
        Timer1.Enabled = False
        MainForm()
    End Sub
    Private Sub CmdNoteBook_Click(sender As Object, e As EventArgs) Handles CmdNoteBook.Click
        GoVer = "NOTE"
        TutorStatus = "N"
        LblExp0.Visible = False
        Timer1.Stop()
        Timer1.Enabled = False
        MainForm()
    End Sub

    Private Sub CmdCloud_Click(sender As Object, e As EventArgs) Handles CmdCloud.Click

    End Sub

    ''' <summary>
    ''' Shows two route buttons, BtnLocal (enter from your own computer) and BtnVm (enter from a
    ''' virtual machine), stacked above CmdNoteBook with its left edge and width. With ScrRate = 1,
    ''' BtnLocal spans CmdNoteBook.Top - 800 to -450 and BtnVm spans -400 to -50. That leaves a
    ''' 50-unit gap between them and above CmdNoteBook.
    ''' </summary>
    Private Sub CmdAzure_Click(sender As Object, e As EventArgs) Handles CmdAzure.Click
        BtnLocal.Visible = True
        BtnLocal.Top = CInt(CmdNoteBook.Top - ScrRate * 800)
        BtnLocal.Left = CmdNoteBook.Left
        BtnLocal.Height = CInt(ScrRate * 350)
        BtnLocal.Width = CmdNoteBook.Width
        BtnLocal.Text = "從你自己的電腦進入"
        BtnVm.Visible = True
        BtnVm.Top = CInt(CmdNoteBook.Top - ScrRate * 400)
        BtnVm.Left = CmdNoteBook.Left
        BtnVm.Height = CInt(ScrRate * 350)
        BtnVm.Width = CmdNoteBook.Width
        BtnVm.Text = "從虛擬機器進入"

    End Sub

    ''' <summary>
    ''' Local route. After DistFile, a FormCaption of "NO" disposes and closes the form and returns
    ''' before any database is opened. Otherwise it opens the connection-record and history
    ''' databases into shared connections and recordsets, then calls MainForm.
    ''' </summary>
    Private Sub BtnLocal_Click(sender As Object, e As EventArgs) Handles BtnLocal.Click

        GoVer = "LOCAL"
        LblExp0.Visible = False
        TutorStatus = "N"
        Timer1.Stop()
        Timer1.Enabled = False
        DistFile()
        If FormCaption = "NO" Then
            Me.Dispose()
            Close()
            Exit Sub
        End If


        Me.Text = "Open Files !!! Please Wait !!!"

        ' If CONNRECORD.MDB is missing, Dir returns an empty string and LocalConnRecord is called
        ' before the open.
        MdbLocal = ("C:\TOPEXP\OPERATE\CONNRECORD.MDB")
        StrLocal = "TABLE1"
        If Trim(Dir(MdbLocal, FileAttribute.Normal)) = "" Then
            LocalConnRecord()
        End If
        Cat = New ADOX.CatalogClass()
        ConnLocal = New ADODB.Connection
        ConnLocal.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & MdbLocal & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Rslocal = New ADODB.Recordset
        Rslocal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rslocal.Open(StrLocal, ConnLocal, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        ' On an empty table, a row is added with ODR 1 and the database path. MoveFirst then lands
        ' on that only row and deletes it, so the table ends empty again. Both branches finish
        ' with a requery and the DBASENAME index set.
        If RsLocal.RecordCount = 0 Then
            RsLocal.AddNew()
            RsLocal("ODR").Value = 1
            RsLocal("DBASENAME").Value = Trim(MdbLocal)
            RsLocal.Update()
            RsLocal.MoveFirst()
            RsLocal.Delete()
            RsLocal.Update()
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        Else
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        End If
        ' GoVer was set to "LOCAL" at the top of this handler, so the history database is opened
        ' here; BtnVm has no such block.
        If GoVer = "LOCAL" Then

            MdbPihis = OperDir & "TOHISTORY.MDB"
            SqlPiHis = "TABLE1"
            ' TOHISTORY.MDB sits under OperDir and is created by ChkPiToHistory when missing.
            If Trim(Dir(MdbPihis, vbNormal)) = "" Then
                ChkPiToHistory()
            End If
            PiHisConn = New ADODB.Connection
            PiHisRs = New ADODB.Recordset
            PiHisConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbPihis & ";Jet OLEDB:Database Password=" & PSWD & ";")
            PiHisRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            PiHisRs.Open(SqlPiHis, PiHisConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
            ' Same empty-table handling as above, using a placeholder row dated today with blank
            ' DOCTYPE and PINUMBER. The recordset ends indexed on PINOTYPE.
            If PiHisRs.RecordCount = 0 Then
                PiHisRs.AddNew()
                PiHisRs("COMEINDATE").Value = Today()
                PiHisRs("DOCTYPE").Value = ""
                PiHisRs("PINUMBER").Value = ""
                PiHisRs.Update()
                PiHisRs.MoveFirst()
                PiHisRs.Delete()
                PiHisRs.Update()
                PiHisRs.Requery()
                PiHisRs.Index = "PINOTYPE"
            Else
                PiHisRs.Requery()
                PiHisRs.Index = "PINOTYPE"
            End If

        End If
        MainForm()

    End Sub

    ''' <summary>
    ''' VM route: the same steps as BtnLocal but with GoVer "AZURE". It does not change the title
    ''' and opens no history database.
    ''' </summary>
    Private Sub BtnVm_Click(sender As Object, e As EventArgs) Handles BtnVm.Click

        GoVer = "AZURE"
        LblExp0.Visible = False
        TutorStatus = "N"
        Timer1.Stop()
        Timer1.Enabled = False
        DistFile()
        If FormCaption = "NO" Then
            Me.Dispose()
            Close()
            Exit Sub
        End If

        MdbLocal = ("C:\TOPEXP\OPERATE\CONNRECORD.MDB")
        StrLocal = "TABLE1"
        If Trim(Dir(MdbLocal, FileAttribute.Normal)) = "" Then
            LocalConnRecord()
        End If
        Cat = New ADOX.CatalogClass()
        ConnLocal = New ADODB.Connection
        ConnLocal.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & MdbLocal & ";Jet OLEDB:Database Password=" & PSWD & ";")
        Rslocal = New ADODB.Recordset
        Rslocal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rslocal.Open(StrLocal, ConnLocal, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        If RsLocal.RecordCount = 0 Then
            RsLocal.AddNew()
            RsLocal("ODR").Value = 1
            RsLocal("DBASENAME").Value = Trim(MdbLocal)
            RsLocal.Update()
            RsLocal.MoveFirst()
            RsLocal.Delete()
            RsLocal.Update()
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        Else
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        End If
        MainForm()

    End Sub


    ''' <summary>
    ''' Lays out six tutor buttons in a column and starts Timer1 at 300 ms with FlashObj set to
    ''' "CMDTUTORSHOW", then calls MainForm. Unlike the other version buttons, it leaves Timer1
    ''' running.
    ''' </summary>
    Private Sub CmdBig_Click(sender As Object, e As EventArgs) Handles CmdBig.Click
        GoVer = "BIG"
        LblExp0.Visible = False

        TutorTrn = 101
        TextFlash.Text = "0"
        For I = 0 To 5
            Controls("CmdTutor" & CStr(I)).Visible = True
            Controls("CmdTutor" & CStr(I)).Top = CInt(ScrRate * 400 + ScrRate * I * 400)
            Controls("CmdTutor" & CStr(I)).Left = CInt(ScrRate2 * 100)
            Controls("CmdTutor" & CStr(I)).Height = CInt(ScrRate * 400)
            Controls("CmdTutor" & CStr(I)).Width = CInt(ScrRate2 * 8000)
            Controls("CmdTutor" & CStr(I)).Text = ""

        Next
        ' Colors alternate blue and red down the column, starting with blue.
        CmdTutor0.ForeColor = Color.Blue
        CmdTutor1.ForeColor = Color.Red
        CmdTutor2.ForeColor = Color.Blue
        CmdTutor3.ForeColor = Color.Red
        CmdTutor4.ForeColor = Color.Blue
        CmdTutor5.ForeColor = Color.Red
        FlashObj = "CMDTUTORSHOW"
        Timer1.Enabled = True
        Timer1.Interval = 300
        Timer1.Start()
        MainForm()

    End Sub

    ''' <summary>
    ''' Rotates the customer-list files one step. It then copies into the new list every customer
    ''' from the old list whose SNME is not already there.
    ''' </summary>
    Public Sub CstmListOldToNew()
        ' Order matters. The oldest copy is deleted first because RenameFile fails when the target
        ' name exists, and CSTMLISTOLD moves to CSTMLISTOLD2 before CSTMLIST takes the name
        ' CSTMLISTOLD.
        If Trim(Dir(OCstmDir & "CSTMLISTOLD2.MDB", FileAttribute.Normal)) <> "" Then
            Kill(OCstmDir & "CSTMLISTOLD2.MDB")
        End If
        If Trim(Dir(OCstmDir & "CSTMLISTOLD.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OCstmDir & "CSTMLISTOLD.MDB", "CSTMLISTOLD2.MDB")
        End If
        If Trim(Dir(OCstmDir & "CSTMLIST.MDB", FileAttribute.Normal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OCstmDir & "CSTMLIST.MDB", "CSTMLISTOLD.MDB")
        End If
        AdoCstmList()
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        ' The trailing semicolon in Mdb18 separates the Data Source value from the password part
        ' of the connection string, which is appended with no separator of its own. Mdb15 does the
        ' same.
        Mdb18 = OCstmDir & "CSTMLIST.MDB" & ";"
        SqlString18 = "CSTMLIST"
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "SNME"
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp18 = "Y"
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OCstmDir & "CSTMLISTOLD.MDB" & ";"
        SqlString15 = "CSTMLIST"
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "SNME"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, 512)
        RsOp15 = "Y"
        ' TfrOtmk becomes "Y" only if the old list has an OTMK01 field; otherwise it stays empty.
        TfrTrec = Rs15.RecordCount
        TfrOtmk = ""
        For I = 0 To Rs15.Fields.Count - 1
            If Rs15.Fields(I).Name = "OTMK01" Then
                TfrOtmk = "Y"
            End If
        Next
        If TfrTrec > 0 Then

            Rs15.Requery()
            Rs15.Index = "SNME"
            Rs15.MoveFirst()
            NowTfrRec = 1
            ' The title shows progress: with 3 old records it counts record 1 of 3, then 2, then
            ' 3. Rs18 is requeried and re-indexed before each seek, so a duplicate SNME later in
            ' the old list finds the row added earlier and is skipped.
            Do Until Rs15.EOF
                Me.Text = "共有  " & CStr(TfrTrec) & " 筆資料要轉, 目前轉到第 " & CStr(NowTfrRec) & " 筆 !!"
                MCSTM = Trim(Rs15.Fields("SNME").Value)
                Rs18.Requery()
                Rs18.Index = "SNME"
                Rs18.Seek(MCSTM, ADODB.SeekEnum.adSeekFirstEQ)
                ' EOF after the seek means no match. The new row is first filled with "" for type
                ' 202 (adVarWChar) fields and 0 for all others, then saved.
                ' CstmListOldFieldsToNewFields then runs, and a second Update saves its changes.
                If Rs18.EOF = True Then
                    Rs18.AddNew()
                    For J = 0 To Rs18.Fields.Count - 1
                        If Rs18.Fields(J).Type = 202 Then
                            Rs18.Fields(J).Value = ""
                        Else
                            Rs18.Fields(J).Value = 0
                        End If
                    Next
                    Rs18.Update()
                    CstmListOldFieldsToNewFields()
                    Rs18.Update()
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
            Me.Text = ""
        End If
        ' All four objects are closed and released on every path. If the old list is empty, the
        ' loop is skipped and only this cleanup runs.
        Rs15.Close()
        Rs15 = Nothing
        Conn15.Close()
        Conn15 = Nothing
        Rs18.Close()
        Rs18 = Nothing
        Conn18.Close()
        Conn18 = Nothing
    End Sub
End Class
