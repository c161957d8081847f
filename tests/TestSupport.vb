' TestSupport (shared by the area tests; the program's Friend modules and controls are visible here):
'   Using t As New TestSupport(): fresh temp data folder as working directory (under Mono C:\TOPEXP\X.MDB is one flat file in
'     it), module globals back to start values, dialog watcher on; Dispose closes all forms and deletes the folder.
'   t.StartExp()/t.StartCmb(): Form1 as Sub Main runs it, EXPALL/CMBALL button clicked. t.LoginExp()/t.LoginCmb(): plus
'     single-user (CmdSin) and login as USER, no password. t.Restart(): forms closed, globals reset, data kept.
'   New TestSupport(copyOf) / t.Keep(): begin from a copy of a data folder made once per class (IClassFixture) / keep one.
'   t.Click(ctl) / t.Key(ctl, Keys.Enter): raise Click (also of menu items) / KeyDown through the program's handlers.
'   t.Answers.Enqueue(...): MsgBox "Y","N","OK","C","A","R","I"; InputBox the text (Nothing = Cancel); folder/file dialog the
'     path. Unanswered: first button / Cancel. t.Messages: texts of the dialogs closed, in order. t.Pump(ms): DoEvents.
'   t.Forms.EXPALL: the program's default instances. t.FilePath(name), t.Query(mdb, sql) As DataTable, t.OpenTable(mdb, table)
'     As ADODB.Recordset (table-direct, editable): read back or prepare what the program stores.
Imports System.Data
Imports System.IO
Imports System.Linq
Imports System.Reflection

Friend Class TestSupport
    Implements IDisposable

    Private Const All As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
    Private Shared StartValues As Dictionary(Of FieldInfo, Object)
    Public ReadOnly DataDir As String
    Public ReadOnly Answers As New Queue(Of String)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Forms As Global.PELNEREX.My.MyProject.MyForms = Global.PELNEREX.My.MyProject.Forms
    Private ReadOnly OldDir As String = Environment.CurrentDirectory
    Private WithEvents Watcher As New Timer With {.Interval = 50}

    ' copyOf: a data folder kept by Keep(), copied into the fresh one (documents a class fixture made once).
    Public Sub New(Optional ByVal copyOf As String = Nothing)
        DataDir = Path.Combine(Path.GetTempPath(), "pelnerex-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(DataDir)
        If copyOf IsNot Nothing Then CopyTree(copyOf, DataDir)
        Environment.CurrentDirectory = DataDir
        ResetGlobals()
        Watcher.Start()
    End Sub

    ' A copy of the data folder as it is now (forms' files closed by the program), for New(copyOf); the caller deletes it.
    Public Function Keep() As String
        Dim copy = Path.Combine(Path.GetTempPath(), "pelnerex-kept-" & Guid.NewGuid().ToString("N"))
        CopyTree(DataDir, copy)
        Return copy
    End Function

    Private Shared Sub CopyTree(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)), True)
        Next
        For Each d In Directory.GetDirectories(source)
            CopyTree(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    Public Function FilePath(ByVal name As String) As String
        Return Path.Combine(DataDir, name)
    End Function

    Public Function StartExp() As Global.PELNEREX.EXPALL
        Dim start As New Global.PELNEREX.Form1
        start.Show()
        Click(start.BtnExp)
        Pump(50)
        Return Forms.EXPALL
    End Function

    Public Function StartCmb() As Global.PELNEREX.CMBALL
        Dim start As New Global.PELNEREX.Form1
        start.Show()
        Click(start.BtnCmb)
        Pump(50)
        Return Forms.CMBALL
    End Function

    Public Function LoginExp() As Global.PELNEREX.EXPALL
        Dim exp = StartExp()
        Click(exp.CmdSin)
        exp.Text10.Text = "USER"
        exp.Text11.Text = ""
        Click(exp.BtnEnter)
        If Global.PELNEREX.ProSinMdl01.PwdOk <> "Y" Then Throw New InvalidOperationException("EXPALL login failed: " & String.Join(" | ", Messages))
        Return exp
    End Function

    Public Function LoginCmb() As Global.PELNEREX.CMBALL
        Dim cmb = StartCmb()
        Click(cmb.CmdSin)
        cmb.Text10.Text = "USER"
        cmb.Text11.Text = ""
        Key(cmb.Text10, Keys.Enter)
        Key(cmb.Text11, Keys.Enter)
        If Global.PELNEREX.ProSinMdl01.PwdOk <> "Y" Then Throw New InvalidOperationException("CMBALL login failed: " & String.Join(" | ", Messages))
        Return cmb
    End Function

    ' Raises Click as a user's click does, also on hidden or disabled controls (the tests call the handler the menu calls).
    Public Sub Click(ByVal target As Object)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub Key(ByVal target As Control, ByVal keyData As Keys)
        Raise(target, "OnKeyDown", New KeyEventArgs(keyData))
    End Sub

    Private Sub Raise(ByVal target As Object, ByVal onEvent As String, ByVal args As EventArgs)
        Dim m = target.GetType().GetMethod(onEvent, All, Nothing, {args.GetType()}, Nothing)
        Try
            m.Invoke(target, {args})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    Public Sub Pump(Optional ByVal ms As Integer = 100)
        Dim clock = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While clock.ElapsedMilliseconds < ms
    End Sub

    ' Closes the MsgBox, InputBox and common dialogs that a handler opens (Mono shows them as modal forms), noting their text.
    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.IsDisposed OrElse Not f.Visible Then Continue For
            Dim kind = f.GetType()
            If kind.FullName = "System.Windows.Forms.MessageBox+MessageBoxForm" Then
                Messages.Add(CStr(kind.GetField("msgbox_text", All).GetValue(f)))
                Dim results() As DialogResult
                Select Case CInt(kind.GetField("msgbox_buttons", All).GetValue(f))
                    Case MessageBoxButtons.OKCancel : results = {DialogResult.OK, DialogResult.Cancel}
                    Case MessageBoxButtons.AbortRetryIgnore : results = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                    Case MessageBoxButtons.YesNoCancel : results = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                    Case MessageBoxButtons.YesNo : results = {DialogResult.Yes, DialogResult.No}
                    Case MessageBoxButtons.RetryCancel : results = {DialogResult.Retry, DialogResult.Cancel}
                    Case Else : results = {DialogResult.OK}
                End Select
                Dim choice = results(0)
                If results.Length > 1 AndAlso Answers.Count > 0 Then
                    Dim answer = UCase(Answers.Dequeue())
                    choice = results.FirstOrDefault(Function(r) r.ToString().ToUpper().StartsWith(If(answer = "OK", "OK", Left(answer, 1))))
                    If choice = DialogResult.None Then Throw New InvalidOperationException("no button " & answer & " on: " & Messages.Last())
                End If
                f.DialogResult = choice
            ElseIf kind Is GetType(Form) AndAlso f.Controls.OfType(Of TextBox)().Any() Then
                Messages.Add(f.Controls.OfType(Of Label)().First().Text)
                Dim answer = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                If answer IsNot Nothing Then f.Controls.OfType(Of TextBox)().First().Text = answer
                f.DialogResult = If(answer Is Nothing, DialogResult.Cancel, DialogResult.OK)
            ElseIf kind.FullName = "System.Windows.Forms.CommonDialog+DialogForm" Then
                Dim owner = kind.GetField("owner", All).GetValue(f)
                Messages.Add(f.Text)
                Dim answer = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
                If TypeOf owner Is FolderBrowserDialog AndAlso answer IsNot Nothing Then DirectCast(owner, FolderBrowserDialog).SelectedPath = answer
                If TypeOf owner Is FileDialog AndAlso answer IsNot Nothing Then DirectCast(owner, FileDialog).FileName = answer
                f.DialogResult = If(answer Is Nothing, DialogResult.Cancel, DialogResult.OK)
            End If
        Next
    End Sub

    ' Puts every module's Shared fields back to the values they had before the first test, as in a fresh process.
    Private Shared Sub ResetGlobals()
        If StartValues Is Nothing Then
            StartValues = New Dictionary(Of FieldInfo, Object)
            For Each m In GetType(Global.PELNEREX.Form1).Assembly.GetTypes()
                If m.Namespace = "PELNEREX" AndAlso m.IsDefined(GetType(CompilerServices.StandardModuleAttribute), False) Then
                    For Each f In m.GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
                        If Not f.IsLiteral AndAlso Not f.IsInitOnly Then StartValues(f) = CopyOf(f.GetValue(Nothing))
                    Next
                End If
            Next
        Else
            For Each start In StartValues
                start.Key.SetValue(Nothing, CopyOf(start.Value))
            Next
        End If
    End Sub

    Private Shared Function CopyOf(ByVal value As Object) As Object
        If TypeOf value Is Array Then Return DirectCast(value, Array).Clone()
        Return value
    End Function

    ' Reads one table of a program database back through the Jet replacement.
    Friend Shared Function Rows(ByVal mdb As String, ByVal sql As String) As List(Of Dictionary(Of String, Object))
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim result As New List(Of Dictionary(Of String, Object))
        conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & mdb & ";Jet OLEDB:Database Password=" & Global.PELNEREX.ProSinMdl01.PSWD & ";")
        rs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            Dim row As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To rs.Fields.Count - 1
                row(rs.Fields(i).Name) = rs.Fields(i).Value
            Next
            result.Add(row)
            rs.MoveNext()
        Loop
        rs.Close()
        conn.Close()
        Return result
    End Function

    Public Function Query(ByVal mdb As String, ByVal sql As String) As DataTable
        Dim table As New DataTable
        Global.PELNEREX.ExpModule1.JetFill(table, sql, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb & ";")
        Return table
    End Function

    Public Function OpenTable(ByVal mdb As String, ByVal table As String) As ADODB.Recordset
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb & ";")
        rs.Open(table, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        Return rs
    End Function

    Public Sub Restart()
        CloseForms()
        ResetGlobals()
    End Sub

    Private Sub CloseForms()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        For Each f In Forms.GetType().GetFields(All)
            Dim form = TryCast(f.GetValue(Forms), Form)
            If form IsNot Nothing Then form.Dispose()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Watcher.Stop()
        CloseForms()
        Watcher.Dispose()
        Environment.CurrentDirectory = OldDir
        Try
            Directory.Delete(DataDir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
