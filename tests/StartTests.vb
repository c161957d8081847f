' Drives the program's start through TestSupport, with one fresh data folder per Fact. Controls of
' Form1, EXPALL and CMBALL are clicked or keyed as a user would. Each test then checks the
' ProSinMdl01 and ExpTableStru globals, the texts of the dialogs the watcher answered, and the
' rows the program wrote to its MDB files. Where a behaviour needs data from an earlier run, the
' test edits the databases with OpenTable and calls Restart, which closes the forms and resets the
' globals but keeps the files, then starts again. RunMain alone goes through the real Sub Main and
' its message loop.
Imports System.IO
Imports System.Linq
Imports PELNEREX

' The start: from Sub Main through the mode choice, trial check and login to EXPALL's and CMBALL's menus, and out.
Public Class StartTests
    ''' <summary>
    ''' Registration database read by the trial and edition checks; t.FilePath(About2) is that same
    ''' file as it lies in the test's data folder.
    ''' </summary>
    Const About2 As String = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB"

    ''' <summary>
    ''' Reads every USERLIST row of the named database under ExpTableStru.AlldtaDir, which the
    ''' program sets when a mode is chosen. Call it only after the mode button or the login; in
    ''' network mode that folder lies under the chosen server path.
    ''' </summary>
    Private Shared Function UserList(ByVal t As TestSupport, ByVal mdb As String) As DataTable
        Return t.Query(ExpTableStru.AlldtaDir & mdb, "SELECT USERNAME, PWD, CLASS, MARK FROM USERLIST")
    End Function

    ' Runs Sub Main with the given clicks done one after another from inside its message loop; returns when Main returns.
    Private Shared Sub RunMain(ByVal t As TestSupport, ByVal ParamArray steps() As Action)
        ' Ticks arrive only while Main's message loop, or a modal loop inside it, pumps messages,
        ' so every step runs on the program's own thread inside Main. The timer is stopped while a
        ' step runs, so a step that shows a modal form cannot take the next tick and start the
        ' following step in the middle of its own.
        Dim drive As New Timer With {.Interval = 50}
        Dim done = 0
        AddHandler drive.Tick, Sub()
                                   drive.Stop()
                                   ' After the last step, the next tick calls Application.Exit, so
                                   ' a Main whose last step did not end it still returns instead
                                   ' of hanging the run.
                                   If done < steps.Length Then steps(done).Invoke() Else Application.Exit()
                                   done += 1
                                   drive.Start()
                               End Sub
        drive.Start()
        ExpModule1.Main()
        drive.Dispose()
        ' Proves Main ended on its own. With three steps, ticks one to three run them and leave
        ' done at 3. If Main is still running at a fourth tick, Application.Exit has to end it and
        ' done becomes 4, which fails here.
        Assert.Equal(steps.Length, done)
    End Sub

    ''' <summary>
    ''' On an empty data folder, CmdSin chooses single-user mode with its fixed folder and opens the
    ''' login boxes. With no user yet, the program adds one and announces it in the last dialog. The
    ''' Single() below also proves it added exactly one row, named USER with CLASS 999.
    ''' </summary>
    <Fact> Public Sub SingleUserStartCreatesDefaultUserAndAsksForLogin()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdSin)
            Assert.Equal("SIN", ProSinMdl01.GoVer)
            Assert.Equal("C:\TOPEXP\", ProSinMdl01.DistDir)
            Assert.True(exp.Text10.Visible AndAlso exp.Text11.Visible AndAlso exp.BtnEnter.Visible)
            Assert.StartsWith("使用者尚未設定", t.Messages.Last())
            Dim users = UserList(t, "EXPALL.MDB")
            Assert.Equal("USER", users.Rows.Cast(Of DataRow)().Single()("USERNAME"))
            Assert.Equal(999.0, users.Rows(0)("CLASS"))
        End Using
    End Sub

    ''' <summary>
    ''' LoginExp gives the login boxes USER and an empty password. Success shows in PwdOk, in the Y
    ''' entries of Menu0 and Menu12 that the login filled, and in the swap from the login box to the
    ''' CmdQtStm and CmdExit buttons.
    ''' </summary>
    <Fact> Public Sub DefaultUserLogsInWithoutPassword()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Assert.Equal("Y", ProSinMdl01.PwdOk)
            Assert.Equal("Y", ProSinMdl01.Menu0(0))
            Assert.Equal("Y", ProSinMdl01.Menu12(4))
            Assert.False(exp.Text10.Visible)
            Assert.True(exp.CmdQtStm.Visible AndAlso exp.CmdExit.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' A known user with a wrong password gets the refusal dialog and PwdOk N. A click on CmdQtA0
    ''' afterwards opens no ExpPiQtStm, so the menu stays shut after a refused login.
    ''' </summary>
    <Fact> Public Sub WrongPasswordIsRefused()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdSin)
            exp.Text10.Text = "USER"
            exp.Text11.Text = "SECRET"
            t.Click(exp.BtnEnter)
            Assert.Equal("你輸入的密碼不對, 無法使用本系統 !!", t.Messages.Last())
            Assert.Equal("N", ProSinMdl01.PwdOk)
            t.Click(exp.CmdQtA0)
            Assert.Empty(Application.OpenForms.OfType(Of ExpPiQtStm)())
        End Using
    End Sub

    ''' <summary>
    ''' A name not in USERLIST is refused with its own message, distinct from the wrong-password
    ''' one, and PwdOk again ends as N.
    ''' </summary>
    <Fact> Public Sub UnknownUserIsRefused()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdSin)
            exp.Text10.Text = "NOBODY"
            t.Click(exp.BtnEnter)
            Assert.Equal("你不是本系統的合法使用者, 無法使用本系統 !!", t.Messages.Last())
            Assert.Equal("N", ProSinMdl01.PwdOk)
        End Using
    End Sub

    <Fact> Public Sub NetworkModeUsesTheDepartmentPathSetInNetPath()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' Both department slots are set through NetPath, so the test can check that the second
            ' one, not merely the first, is offered and used.
            For Each dept In {1, 2}
                ' The server folder is made first, so the path handed to the folder dialog names
                ' an existing directory.
                Directory.CreateDirectory(t.FilePath("SERVER" & dept))
                t.Click(exp.CmdMtnA4)
                Dim np = t.Forms.NetPath
                ' CmdSet1 or CmdSet2 picks the slot that CmdSetNet then writes; Text1(1) holds the
                ' department name shown later on the option button.
                t.Click(If(dept = 1, np.CmdSet1, np.CmdSet2))
                ExpModule1.Text1(1).Text = "部門" & dept
                ' Queued before CmdSetNet so the watcher gives this path to the folder dialog that
                ' button opens; with nothing queued, the dialog would be cancelled.
                t.Answers.Enqueue(t.FilePath("SERVER" & dept))
                t.Click(np.CmdSetNet)
                t.Click(np.CmdEnd)
            Next
            ' Restart keeps the files NetPath wrote, so the new EXPALL reads both departments back
            ' from disk and not from module globals.
            t.Restart()
            exp = t.StartExp()
            t.Click(exp.CmdNet)
            Assert.True(exp.FramDpt.Visible)
            Assert.Equal("部門2", exp.Option12.Text)
            t.Click(exp.Option12)
            t.Click(exp.CmdChoDpt)
            exp.Text10.Text = "USER"
            t.Click(exp.BtnEnter)
            Assert.Equal("Y", ProSinMdl01.PwdOk)
            Assert.Equal("NET", ProSinMdl01.GoVer)
            ' For department 2 the data folder is the server path plus \Topexp02\, for example
            ' ...\SERVER2\Topexp02\. The default user is made in that folder's EXPALL.MDB, and
            ' AlldtaDir lies inside it.
            Assert.Equal(t.FilePath("SERVER2") & "\Topexp02\", ProSinMdl01.DistDir)
            Assert.Equal("USER", UserList(t, "EXPALL.MDB").Rows(0)("USERNAME"))
            Assert.StartsWith(ProSinMdl01.DistDir, ExpTableStru.AlldtaDir)
        End Using
    End Sub

    ''' <summary>
    ''' With no notebook path stored, CmdNoteBook still sets GoVer to NOTE but only reports the
    ''' missing path: no login box and no login.
    ''' </summary>
    <Fact> Public Sub NotebookModeWithoutNotebookPathSaysSo()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdNoteBook)
            Assert.Equal("NOTE", ProSinMdl01.GoVer)
            Assert.Contains(t.Messages, Function(m) m.StartsWith("NOTE BOOK 網路的路徑尚未設定好"))
            Assert.False(exp.Text10.Visible)
            Assert.NotEqual("Y", ProSinMdl01.PwdOk)
        End Using
    End Sub

    <Fact> Public Sub NotebookModeWithNotebookPathLogsIn()
        Using t As New TestSupport()
            ' The first start makes the program's databases, DISTSIN.MDB among them; its first
            ' DISTLIST row then gets the notebook folder and the department name.
            t.StartExp()
            ' The trailing backslash matters because DistDir is compared to this string exactly
            ' below.
            Dim note = t.FilePath("NOTE") & "\"
            Directory.CreateDirectory(note)
            Dim rs = t.OpenTable("C:\TOPEXP\DISTSIN.MDB", "DISTLIST")
            rs.MoveFirst()
            rs.Fields("NOTDIR1").Value = note
            rs.Fields("NOTDPT1").Value = "出差"
            rs.Update()
            rs.Close()
            ' Restart so that the next EXPALL reads the edited DISTLIST row.
            t.Restart()
            Dim exp = t.StartExp()
            t.Click(exp.CmdNoteBook)
            exp.Text10.Text = "USER"
            t.Click(exp.BtnEnter)
            Assert.Equal("Y", ProSinMdl01.PwdOk)
            Assert.Equal(note, ProSinMdl01.DistDir)
            Assert.Equal("USER", UserList(t, "EXPALL.MDB").Rows(0)("USERNAME"))
        End Using
    End Sub

    ''' <summary>
    ''' CmdBig opens the tutorial data set in C:\TOPEXPBIG\ and logs in by itself: PwdOk and
    ''' TutorStatus become Y with no user prompt, and CmdShow0 then shows the tutorial step buttons.
    ''' </summary>
    <Fact> Public Sub TutorialModeLogsInByItself()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdBig)
            Assert.Equal("BIG", ProSinMdl01.NETORSIN)
            Assert.Equal("C:\TOPEXPBIG\", ProSinMdl01.DistDir)
            Assert.Equal("Y", ProSinMdl01.PwdOk)
            Assert.Equal("Y", ExpBrarorexA.TutorStatus)
            Assert.True(exp.CmdDoBig.Visible AndAlso exp.CmdShow0.Visible)
            t.Click(exp.CmdShow0)
            Assert.True(exp.CmdTutor0.Visible AndAlso exp.CmdTutor5.Visible)
            Assert.DoesNotContain(t.Messages, Function(m) m.StartsWith("使用者尚未設定"))
        End Using
    End Sub

    ' Step 1 of the tutorial: the pointer stays put (the mouse stand-in), so the user moves it onto 工廠 and clicks the flashing button.
    <Fact> Public Sub TutorialStepOpensItsFormOnTheUsersClick()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdBig)
            t.Click(exp.CmdShow0)
            t.Click(exp.CmdTutor0)
            ' Raises MouseMove on CmdFaStm at (5,5) through the protected OnMouseMove, as the
            ' pointer reaching that button would. The tutorial then marks the button to click
            ' (FlashObj TUTORBUTTON) and hides CmdTutor0.
            GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(exp.CmdFaStm, {New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0)})
            Assert.Equal("TUTORBUTTON", ExpBrarorexA.FlashObj)
            Assert.False(exp.CmdTutor0.Visible)
            t.Click(exp.CmdFaA0)
            ' The click on CmdFaA0 opens the factory list with Para set to FALIST and switches
            ' Timer1 off once the form is open.
            Assert.True(t.Forms.ExpCsFaListNew.Visible)
            Assert.Equal("FALIST", ProSinMdl01.Para)
            Assert.False(exp.Timer1.Enabled)
        End Using
    End Sub

    <Fact> Public Sub FreshInstallGetsThirtyDayEnterpriseTrial()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            ' A fresh data folder gets one REGDATA row with AUT 3, VERATTR ENT and an expiry
            ' thirty days from today. The title bar shows this as [企業版], and CmdChgVer is offered.
            Dim reg = t.Query(About2, "SELECT AUT, VERATTR, REGKEY, EXPIRYDATE FROM REGDATA").Rows(0)
            Assert.Equal("3", reg("AUT"))
            Assert.Equal("ENT", reg("VERATTR"))
            Assert.Equal("", reg("REGKEY"))
            Assert.Equal(Today.AddDays(30), CDate(reg("EXPIRYDATE")))
            Assert.Equal("N", ProSinMdl01.DayOver)
            Assert.Equal("N", ProSinMdl01.HdWrong)
            Assert.Contains("[企業版]", exp.Text)
            Assert.True(exp.CmdChgVer.Visible)
        End Using
    End Sub

    <Fact> Public Sub ReinstallAfterTrialGetsNoNewTrial()
        Using t As New TestSupport()
            t.StartExp()
            t.Restart()
            ' The first start left data besides ABOUT2.MDB. Deleting only ABOUT2.MDB makes the
            ' next start rebuild it, and the expected expiry of yesterday shows that the start
            ' finds the earlier install and gives no second thirty days.
            File.Delete(t.FilePath(About2))
            Dim exp = t.StartExp()
            Assert.Equal(Today.AddDays(-1), CDate(t.Query(About2, "SELECT EXPIRYDATE FROM REGDATA").Rows(0)(0)))
            t.Click(exp.CmdSin)
            ' CmdSin then marks DayOver as Y and keeps the login box hidden.
            Assert.Equal("Y", ProSinMdl01.DayOver)
            Assert.False(exp.Text10.Visible)
        End Using
    End Sub

    <Fact> Public Sub ExpiredTrialShowsPaymentNoticeInsteadOfLogin()
        Using t As New TestSupport()
            t.StartExp()
            ' Sets the stored expiry to yesterday. After Restart the next start reads it, and
            ' CmdSin shows the expiry notice in Label19 and the CmdSeed button instead of the
            ' login.
            Dim rs = t.OpenTable(About2, "REGDATA")
            rs.MoveFirst()
            rs.Fields("EXPIRYDATE").Value = Today.AddDays(-1)
            rs.Update()
            rs.Close()
            t.Restart()
            Dim exp = t.StartExp()
            t.Click(exp.CmdSin)
            Assert.Equal("Y", ProSinMdl01.DayOver)
            Assert.StartsWith("您的使用時間已經到期了", exp.Label19.Text)
            Assert.True(exp.CmdSeed.Visible)
            Assert.False(exp.Text10.Visible)
            Assert.NotEqual("Y", ProSinMdl01.PwdOk)
        End Using
    End Sub

    <Fact> Public Sub UsersMarkedAfterTrialCannotLogIn()
        Using t As New TestSupport()
            t.LoginExp()
            Dim mdb = ExpTableStru.AlldtaDir & "EXPALL.MDB"
            Dim rs = t.OpenTable(mdb, "USERLIST")
            rs.MoveFirst()
            ' A MARK of * on the user row refuses that user's login with the trial-over message,
            ' even though the name and the empty password match.
            rs.Fields("MARK").Value = "*"
            rs.Update()
            rs.Close()
            t.Restart()
            Dim exp = t.StartExp()
            t.Click(exp.CmdSin)
            exp.Text10.Text = "USER"
            t.Click(exp.BtnEnter)
            Assert.Equal("試用時間已經超過了 !! 您需要購買正式的版本才能繼續作業 !!!", t.Messages.Last())
            Assert.Equal("N", ProSinMdl01.PwdOk)
        End Using
    End Sub

    ' 工廠名錄資料修改 (CmdFaA1) 看 R021 (ExpMix 權限表的 UPDATEFAC), 不看新增權 R020.
    <Fact> Public Sub FactoryModifyButtonChecksTheModifyRight()
        Using t As New TestSupport()
            t.LoginExp()
            Dim rs = t.OpenTable(ExpTableStru.AlldtaDir & "EXPALL.MDB", "USERLIST")
            rs.MoveFirst()
            ' R020 is off and R021 is on. If CmdFaA1 looked at R020, it would show the no-right
            ' message and keep ExpCsFaListNew closed.
            rs.Fields("R020").Value = "N"
            rs.Fields("R021").Value = "Y"
            rs.Update()
            rs.Close()
            t.Restart()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA1)
            Assert.DoesNotContain("你沒有權力使用此功能", t.Messages)
            Assert.True(t.Forms.ExpCsFaListNew.Visible)
        End Using
    End Sub

    ' 訂單選項印表 (CmdOdrA4, RT) 如其他印表鈕: 未登入不開, 無 R034 權限只顯示訊息.
    <Fact> Public Sub OrderOptionPrintButtonChecksLoginAndTheRight()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            ' CaseType is set after StartExp because the start sets it from the registration data
            ' (see SwitchEditionLevel). Restart resets it, hence the second assignment below.
            ProSinMdl01.CaseType = "RT"
            t.Click(exp.CmdOdrA4)
            ' Before any login, the button opens nothing.
            Assert.False(t.Forms.ExpOdrPrt.Visible)
            t.Restart()
            t.LoginExp()
            Dim rs = t.OpenTable(ExpTableStru.AlldtaDir & "EXPALL.MDB", "USERLIST")
            rs.MoveFirst()
            ' With R034 off for USER, the logged-in click gives only the no-right message.
            rs.Fields("R034").Value = "N"
            rs.Update()
            rs.Close()
            t.Restart()
            exp = t.LoginExp()
            ProSinMdl01.CaseType = "RT"
            t.Click(exp.CmdOdrA4)
            Assert.Equal("你沒有權力使用此功能", t.Messages.Last())
            Assert.False(t.Forms.ExpOdrPrt.Visible)
        End Using
    End Sub

    <Fact> Public Sub WebKeyCheckFailsOfflineAndChangesNothing()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            ' GetPcKey is called directly on the form. REGDATA, MAUT and the message list must all
            ' stay as the fresh trial left them.
            exp.GetPcKey()
            Dim reg = t.Query(About2, "SELECT AUT, VERATTR, EXPIRYDATE FROM REGDATA").Rows(0)
            Assert.Equal("3", reg("AUT"))
            Assert.Equal("ENT", reg("VERATTR"))
            Assert.Equal(Today.AddDays(30), CDate(reg("EXPIRYDATE")))
            Assert.Equal("3", ProSinMdl01.MAUT)
            Assert.Empty(t.Messages)
        End Using
    End Sub

    <Fact> Public Sub SwitchEditionLevel()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            ' The 1 is typed into the InputBox that CmdChgVer opens; the edition becomes AUT 1 /
            ' STD, and the title shows [簡易版].
            t.Answers.Enqueue("1")
            t.Click(exp.CmdChgVer)
            Assert.StartsWith("你目前使用的是本系統的 [企業版]", t.Messages.Last())
            Assert.Contains("[簡易版]", exp.Text)
            Dim reg = t.Query(About2, "SELECT AUT, VERATTR FROM REGDATA").Rows(0)
            Assert.Equal("1", reg("AUT"))
            Assert.Equal("STD", reg("VERATTR"))
            ' After Restart, the start reads MAUT 1 and CaseType STD back from REGDATA, so the
            ' switch is stored and not only held in globals.
            t.Restart()
            t.StartExp()
            Assert.Equal("1", ProSinMdl01.MAUT)
            Assert.Equal("STD", ProSinMdl01.CaseType)
        End Using
    End Sub

    <Fact> Public Sub ReadOperatingInstructions()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' CmdMenu opens OperExplain; CmdStart shows the first topic button Cmd00, and
            ' CmdReturn disposes the help form and leaves EXPALL visible.
            t.Click(exp.CmdMenu)
            Dim help = t.Forms.OperExplain
            Assert.True(help.Visible)
            Assert.StartsWith("感謝您來看我們的系統操作說明", help.CmdStart.Text)
            t.Click(help.CmdStart)
            Assert.Equal("如何開始使用貿易尖兵", help.Cmd00.Text)
            Assert.True(help.Cmd00.Visible AndAlso help.CmdReturn.Visible)
            t.Click(help.CmdReturn)
            Assert.True(help.IsDisposed)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact> Public Sub ExitEndsTheProgram()
        Using t As New TestSupport()
            ' Declared outside the steps so the login step can set it for the exit step and for
            ' the checks after RunMain.
            Dim exp As EXPALL = Nothing
            ' Three steps run inside Main's loop: Form1's EXPALL button, the single-user login as
            ' USER, then CmdExit. CmdExit must close every form and end Main by itself.
            RunMain(t,
                    Sub() t.Click(Application.OpenForms.OfType(Of Form1)().Single().BtnExp),
                    Sub()
                        exp = t.Forms.EXPALL
                        t.Click(exp.CmdSin)
                        exp.Text10.Text = "USER"
                        t.Click(exp.BtnEnter)
                        Assert.Equal("Y", ProSinMdl01.PwdOk)
                    End Sub,
                    Sub() t.Click(exp.CmdExit))
            Assert.True(exp.IsDisposed)
            Assert.Empty(Application.OpenForms)
        End Using
    End Sub

    <Fact> Public Sub CmbStartAndLogin()
        Using t As New TestSupport()
            ' CMBALL's login sets SOFTTYPE to MFA, writes USER to CMBALL.MDB and CUSTATTR MFA to
            ' ABOUTMFA.MDB, and enables the manufacturing menu.
            Dim cmb = t.LoginCmb()
            Assert.Equal("MFA", ProSinMdl01.SOFTTYPE)
            Assert.Equal("Y", ProSinMdl01.PwdOk)
            Assert.Equal("USER", UserList(t, "CMBALL.MDB").Rows(0)("USERNAME"))
            Assert.Equal("MFA", t.Query("C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB", "SELECT CUSTATTR FROM REGDATA").Rows(0)(0))
            Assert.True(cmb.MenuStrip1.Visible AndAlso cmb.CmdMaStm.Enabled)
        End Using
    End Sub

    <Fact> Public Sub CmbExitEndsTheProgram()
        Using t As New TestSupport()
            Dim cmb As CMBALL = Nothing
            RunMain(t,
                    Sub() t.Click(Application.OpenForms.OfType(Of Form1)().Single().BtnCmb),
                    Sub()
                        cmb = t.Forms.CMBALL
                        t.Click(cmb.CmdSin)
                        cmb.Text10.Text = "USER"
                        ' CMBALL's login goes on by Enter in the name box and then in the password
                        ' box, not by a button.
                        t.Key(cmb.Text10, Keys.Enter)
                        t.Key(cmb.Text11, Keys.Enter)
                        Assert.Equal("Y", ProSinMdl01.PwdOk)
                    End Sub,
                    Sub() t.Click(cmb.CmdExit))
            Assert.True(cmb.IsDisposed)
            Assert.Empty(Application.OpenForms)
        End Using
    End Sub
End Class
