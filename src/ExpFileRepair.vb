' Declares the controls and private state of a Windows Forms window: a panel of numbered command
' buttons, dialogs for saving, opening, folders, color, font and printing, a file system watcher,
' a progress bar and labels. It also holds string fields for old and new file names, source and
' destination folders and paths, and processing options. The constructor builds the controls
' through InitializeComponent, so no control field should be touched before it returns. Dispose
' frees the shared components container, then passes control to the base form.
Imports System.IO
Imports JRO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers declared with Handles attach automatically whenever a control
    ''' is assigned to one of these fields. Until InitializeComponent runs, each field holds
    ''' Nothing.
    ''' </summary>
    Friend WithEvents TxtNbr0 As TextBox
    Friend WithEvents SDialog1 As SaveFileDialog
    Friend WithEvents CDialog1 As ColorDialog
    Friend WithEvents FDialog1 As OpenFileDialog
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents PDialog1 As PrintDialog
    Friend WithEvents FSWatcher1 As IO.FileSystemWatcher
    Friend WithEvents PanelCmd As System.Windows.Forms.Panel
    Friend WithEvents Cmd00 As System.Windows.Forms.Button
    Friend WithEvents Cmd07 As System.Windows.Forms.Button
    Friend WithEvents Cmd06 As System.Windows.Forms.Button
    Friend WithEvents Cmd05 As System.Windows.Forms.Button
    Friend WithEvents Cmd04 As System.Windows.Forms.Button
    Friend WithEvents Cmd03 As System.Windows.Forms.Button
    Friend WithEvents Cmd02 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Cmd045 As System.Windows.Forms.Button
    Friend WithEvents Cmd044 As System.Windows.Forms.Button
    Friend WithEvents Cmd043 As System.Windows.Forms.Button
    Friend WithEvents Cmd042 As System.Windows.Forms.Button
    Friend WithEvents Cmd041 As System.Windows.Forms.Button
    Friend WithEvents Cmd040 As System.Windows.Forms.Button
    Friend WithEvents Cmd039 As System.Windows.Forms.Button
    Friend WithEvents Cmd038 As System.Windows.Forms.Button
    Friend WithEvents Cmd037 As System.Windows.Forms.Button
    Friend WithEvents Cmd036 As System.Windows.Forms.Button
    Friend WithEvents Cmd035 As System.Windows.Forms.Button
    Friend WithEvents Cmd034 As System.Windows.Forms.Button
    Friend WithEvents Cmd033 As System.Windows.Forms.Button
    Friend WithEvents Cmd032 As System.Windows.Forms.Button
    Friend WithEvents Cmd031 As System.Windows.Forms.Button
    Friend WithEvents Cmd030 As System.Windows.Forms.Button
    Friend WithEvents Cmd029 As System.Windows.Forms.Button
    Friend WithEvents Cmd028 As System.Windows.Forms.Button
    Friend WithEvents Cmd027 As System.Windows.Forms.Button
    Friend WithEvents Cmd026 As System.Windows.Forms.Button
    Friend WithEvents Cmd025 As System.Windows.Forms.Button
    Friend WithEvents Cmd024 As System.Windows.Forms.Button
    Friend WithEvents Cmd023 As System.Windows.Forms.Button
    Friend WithEvents Cmd022 As System.Windows.Forms.Button
    Friend WithEvents Cmd021 As System.Windows.Forms.Button
    Friend WithEvents Cmd020 As System.Windows.Forms.Button
    Friend WithEvents Cmd019 As System.Windows.Forms.Button
    Friend WithEvents Cmd018 As System.Windows.Forms.Button
    Friend WithEvents Cmd017 As System.Windows.Forms.Button
    Friend WithEvents Cmd016 As System.Windows.Forms.Button
    Friend WithEvents Cmd015 As System.Windows.Forms.Button
    Friend WithEvents Cmd014 As System.Windows.Forms.Button
    Friend WithEvents Cmd013 As System.Windows.Forms.Button
    Friend WithEvents Cmd012 As System.Windows.Forms.Button
    Friend WithEvents Cmd011 As System.Windows.Forms.Button
    Friend WithEvents Cmd010 As System.Windows.Forms.Button
    Friend WithEvents Cmd09 As System.Windows.Forms.Button
    Friend WithEvents Cmd08 As System.Windows.Forms.Button
    Friend WithEvents Cmd01 As System.Windows.Forms.Button
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FBDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PanelAllFileCopy As System.Windows.Forms.Panel
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents CmdEnd As System.Windows.Forms.Button
    Friend WithEvents LabelFR02 As Windows.Forms.Label
    Friend WithEvents LabelFR01 As Windows.Forms.Label
    Friend WithEvents LabelFR03 As Windows.Forms.Label
    Friend WithEvents ButtonFR01 As Windows.Forms.Button

    Private MaintainFile As String
    ''' <summary>
    ''' The field shares its name with the imported JRO namespace. Inside this class, the bare name
    ''' JRO therefore refers to this field, and the library's types are reached through the Imports
    ''' line.
    ''' </summary>
    Private JRO As JetEngine
    ''' <summary>
    ''' These have no As clause, so they are Object variables bound at run time. At class level, Dim
    ''' makes them private.
    ''' </summary>
    Dim fs, f, s

    Private AlldataNbr As String
    Private OldFile As String
    Private NewFile As String
    Private MFAOLD As String
    Private MFANEW As String
    Private SpcHave As String   '//スペースのあり・なし
    Private TrimHave As String   '//スペースよりカット

    Private DoMethod As String   '//処理パターン（分岐）

    ''' <summary>
    ''' Typed as Object, so member calls on it are resolved only at run time.
    ''' </summary>
    Private PiRec As Object
    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until they are given bounds.
    ''' Indexing them before then throws an exception.
    ''' </summary>
    Private sourceFolderDialog() As FolderBrowserDialog
    Private destinationFolderDialog() As FolderBrowserDialog
    ''' <summary>
    ''' These path strings start as Nothing, not as empty strings, so a check for an empty string
    ''' alone will not catch an unset value.
    ''' </summary>
    Private sourceFolder As String
    Private destinationFolder As String
    Private sourcePath As String
    Private targetPath As String

    ''' <summary>
    ''' InitializeComponent must run first, because it is what assigns the control fields declared
    ''' above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's cleanup runs even if disposing the
        ' components throws.
        Try
            ' AndAlso skips the container when disposing is False, which is the finalizer path
            ' where managed objects must not be touched. It also skips the container when it was
            ' never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
