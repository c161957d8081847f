' Copies every file under the distribution folder into a backup folder on drive C that depends on
' the mode, copying only files whose target is missing or differs in length or last-write time.
' Cmd023_Click picks the backup folder from ProSinMdl01.NETORSIN and creates it if it is absent.
' It then seeds the form fields sourcePath and targetPath and calls COPYFILE, which lets the user
' confirm or change both folders before walking the tree. COPYFILE reports progress through PBar1,
' the LabelFR labels and the form title, and pumps messages between files so the form can repaint.
' COPYFILENEW and CopyFilesOLD make a similar copy with other path handling and APIs, and Main
' only counts files in a fixed folder.
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bulk-copies every top-level file of DistDir into C:\LAN1BACKUP\ with overwrite, through the
    ''' late-bound Scripting.FileSystemObject COM object. It then walks the same files again,
    ''' recopies any whose last-modified time or size differs from its target, and reports how many
    ''' it recopied.
    ''' </summary>
    Sub CopyFilesOLD()
        '檔案複製
        Dim SrcDir As String
        Dim TarDir As String
        Dim FileName As String
        Dim FsoObj As Object
        Dim FileSystemObj As Object
        Dim FilesObj As Object
        Dim FileObj As Object
        Dim i As Integer

        ' DistDir is joined directly to the wildcard below, so it must end with a path separator,
        ' as Cmd023_Click also assumes when it strips the last character.
        SrcDir = ProSinMdl01.DistDir  'Source Folder
        TarDir = "C:\LAN1BACKUP\"  'Target Folder
        FileName = "*.*"  '設定要搜尋的檔案

        FsoObj = CreateObject("Scripting.FileSystemObject")
        Call FsoObj.CopyFile(SrcDir & FileName, TarDir, True)

        FileSystemObj = FsoObj.GetFolder(SrcDir)
        For Each FileObj In FileSystemObj.Files
            ' GetFile raises an error when the target file is absent, so this comparison depends
            ' on the bulk copy above having produced a target for every source file.
            If FileObj.DateLastModified <> FsoObj.GetFile(TarDir & FileObj.Name).DateLastModified Or FileObj.Size <> FsoObj.GetFile(TarDir & FileObj.Name).Size Then
                Call FsoObj.CopyFile(FileObj.Path, TarDir & FileObj.Name, True)
                ' i starts at zero by default, so the message counts only files recopied in this
                ' second pass, not those from the bulk copy.
                i = i + 1
            End If
        Next FileObj

        MsgBox("Copied " & i & " files.")
    End Sub
    ''' <summary>
    ''' Counts every file under C:\RTWINDOWS\TOPEXP01, subfolders included, and shows the total in a
    ''' message box; nothing is copied.
    ''' </summary>
    Sub Main()

        Dim directoryPath As String
        Dim directoryPathB As String
        Dim strs() As String
        directoryPath = "C:\RTWINDOWS\TOPEXP01"

        strs = System.IO.Directory.GetFiles(directoryPath, "*.*", IO.SearchOption.AllDirectories)

        MsgBox("資料夾中總共有 " & strs.Length & " 個檔案。")


    End Sub
    ''' <summary>
    ''' Lets the user confirm the source and target folders, preset from sourcePath and targetPath,
    ''' then mirrors every file of the source tree into the target tree. A file is copied when its
    ''' target is missing or differs in length or last-write time. The counters are declared As
    ''' Object, so the arithmetic and comparisons on them are late-bound.
    ''' </summary>
    Sub COPYFILE()

        Dim bResult As Boolean
        Dim IntCOUNTER As Object
        Dim cnt_Copied As Object
        Dim cnt_FileTotal As Object
        Dim dir As IO.DirectoryInfo


        Dim FileS() As String
        ' ----------------------------------------
        ' 選擇資料夾
        ' ----------------------------------------
        Dim SourceFolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        Dim TargetFolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        ' ----------------------------------------
        ' 設定起始資料夾
        ' ----------------------------------------
        SourceFolderBrowserDialog.SelectedPath = sourcePath
        TargetFolderBrowserDialog.SelectedPath = targetPath
        ' ----------------------------------------
        ' 設定敘述文字
        ' ----------------------------------------
        SourceFolderBrowserDialog.Description = "請選來源資料夾"
        TargetFolderBrowserDialog.Description = "請選目地資料夾"
        ' ----------------------------------------
        ' 選取來源與目的資料夾，並取得所選資料夾
        ' ----------------------------------------
        If SourceFolderBrowserDialog.ShowDialog = DialogResult.OK And TargetFolderBrowserDialog.ShowDialog = DialogResult.OK Then
            ' Reached only when both dialogs return OK; And evaluates both operands, so the target
            ' dialog still appears after the source dialog is cancelled. The chosen folders
            ' overwrite the shared fields, so the next run starts from them, and a cancel leaves
            ' without showing any progress controls.
            sourcePath = SourceFolderBrowserDialog.SelectedPath
            targetPath = TargetFolderBrowserDialog.SelectedPath
        Else
            Exit Sub
        End If

        '計算總檔案數
        FileS = System.IO.Directory.GetFiles(sourcePath, "*.*", System.IO.SearchOption.AllDirectories)
        ' An empty source tree gives a total of zero, and the loop then never runs, so no division
        ' by cnt_FileTotal takes place.
        cnt_FileTotal = FileS.Length
        cnt_Copied = 0
        IntCOUNTER = 0
        PanelAllFileCopy.Visible = True
        PBar1.Visible = True

        LabelFR01.Visible = True
        LabelFR01.Text = "完成進度"
        LabelFR02.Visible = True
        LabelFR02.Text = ""
        LabelFR03.Visible = True
        LabelFR03.Text = ""
        For Each FILENAME As String In FileS
            ' The title is set before the counter moves, so it lags LabelFR02 by one file.
            Me.Text = "目前已找尋檔案總計: " & cnt_FileTotal & "  目前已搜尋: " & IntCOUNTER & " 要copy 的檔案: " & cnt_Copied

            IntCOUNTER = IntCOUNTER + 1
            ' Percent of files visited so far: with 3 of 8 files done, 3 / 8 * 100 = 37.5, which
            ' the Integer Value property receives rounded to 38; the last file always gives
            ' exactly 100.
            PBar1.Value = (IntCOUNTER / cnt_FileTotal) * 100
            LabelFR01.Text = "完成進度                    " & Format((IntCOUNTER / cnt_FileTotal) * 100, "##") & "%"
            LabelFR02.Text = "目前已找尋檔案總計: " & cnt_FileTotal & "  目前已搜尋: " & IntCOUNTER & " 要copy 的檔案: " & cnt_Copied
            ' For sourcePath "D:\DIST" and file "D:\DIST\SUB\A.DAT", fileN is "\SUB\A.DAT". It
            ' starts with a separator, since a trailing one on sourcePath is not counted.
            Dim fileN As String = FILENAME.Substring(sourcePath.TrimEnd("\"c).Length)
            ' Because fileN starts with a separator, Path.Combine treats it as rooted and returns
            ' it unchanged, so newTargetPath holds only the relative part such as "\SUB\A.DAT".
            ' The lines below therefore prefix targetPath themselves, giving
            ' "C:\SINBACKUP\SUB\A.DAT".
            Dim newTargetPath As String = System.IO.Path.Combine(targetPath, fileN)

            ' A missing target is always copied; an existing one falls to the ElseIf and is
            ' compared first.
            If System.IO.File.Exists(targetPath & newTargetPath) = False Then
                ' 檢查目標資料夾是否存在，不存在則創建它
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(targetPath & newTargetPath))

                ' On Error stays in force until the next On Error statement, so once armed this
                ' handler also covers the directory creation for later files.
                On Error GoTo LL
                '如命令非法
                My.Computer.FileSystem.CopyFile(FILENAME, targetPath & newTargetPath, True)
                ' Counted only when CopyFile returns normally, since a failure jumps straight to
                ' LL and skips this increment.
                cnt_Copied = cnt_Copied + 1
' Every error resumes at LC00, so a failed file is passed over and the loop carries on.
LL:             If VB.Err.Number <> 0 Then
                    ' Resume clears Err, so the next file starts with Err.Number at zero; after a
                    ' successful copy, execution falls into LL with Err.Number zero and simply
                    ' carries on.
                    Resume LC00
                End If

            ElseIf New System.IO.FileInfo(FILENAME).Length <> New System.IO.FileInfo(targetPath & newTargetPath).Length Or New System.IO.FileInfo(FILENAME).LastWriteTime <> New System.IO.FileInfo(targetPath & newTargetPath).LastWriteTime Then
                ' Reached when the target exists but its length or last-write time differs; errors
                ' from here jump to LL2, which also resumes at LC00.
                On Error GoTo LL2
                '如命令非法
                '檢查目標資料夾是否存在，不存在則創建它
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(targetPath & newTargetPath))
                ' Overwrite is True because in this branch the target already exists.
                My.Computer.FileSystem.CopyFile(FILENAME, targetPath & newTargetPath, True)
                cnt_Copied = cnt_Copied + 1
LL2:            If VB.Err.Number <> 0 Then
                    Resume LC00
                End If

            End If
LC00:
            ' The whole copy runs inside a click handler on the UI thread, so this lets the
            ' progress bar, labels and title repaint between files.
            Application.DoEvents()
        Next
        MsgBox("Finished !!")
        ' The return button appears only after the walk finishes, and also when the tree held no
        ' files.
        ButtonFR01.Visible = True
        ButtonFR01.Text = "回到維修"
    End Sub
    ''' <summary>
    ''' Performs the same mirror as COPYFILE, but builds target paths with Path.Combine alone and
    ''' traps errors with Try/Catch instead of On Error. It updates only the title and PBar1, and
    ''' its Finished message appears even when a dialog is cancelled.
    ''' </summary>
    Sub COPYFILENEW()

        Dim bResult As Boolean
        Dim IntCOUNTER As Object
        Dim cnt_Copied As Object
        Dim cnt_FileTotal As Object
        Dim dir As IO.DirectoryInfo
        Dim FileS() As String
        ' ----------------------------------------
        ' 選擇資料夾
        ' ----------------------------------------
        Dim SourceFolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        Dim TargetFolderBrowserDialog As FolderBrowserDialog = New FolderBrowserDialog
        ' ----------------------------------------
        ' 設定起始資料夾
        ' ----------------------------------------
        SourceFolderBrowserDialog.SelectedPath = sourcePath
        TargetFolderBrowserDialog.SelectedPath = targetPath
        ' ----------------------------------------
        ' 設定敘述文字
        ' ----------------------------------------
        SourceFolderBrowserDialog.Description = "請選來源資料夾"
        TargetFolderBrowserDialog.Description = "請選目地資料夾"
        ' ----------------------------------------
        ' 選取來源與目的資料夾，並取得所選資料夾
        ' ----------------------------------------
        If SourceFolderBrowserDialog.ShowDialog = DialogResult.OK And TargetFolderBrowserDialog.ShowDialog = DialogResult.OK Then
            sourcePath = SourceFolderBrowserDialog.SelectedPath
            targetPath = TargetFolderBrowserDialog.SelectedPath

            '計算總檔案數
            FileS = System.IO.Directory.GetFiles(sourcePath, "*.*", System.IO.SearchOption.AllDirectories)
            cnt_FileTotal = FileS.Length
            IntCOUNTER = 0
            cnt_Copied = 0
            PanelAllFileCopy.Visible = True
            PBar1.Visible = True
            For Each FILENAME As String In FileS
                Text = "目前已找尋檔案總計: " & cnt_FileTotal & "  目前已搜尋: " & IntCOUNTER & " 要copy 的檔案: " & cnt_Copied

                IntCOUNTER = IntCOUNTER + 1
                PBar1.Value = (IntCOUNTER / cnt_FileTotal) * 100
                Dim fileN As String = FILENAME.Substring(sourcePath.Length)
                ' For sourcePath "D:\DIST" and file "D:\DIST\SUB\A.DAT", fileN is "\SUB\A.DAT".
                ' Trimming the leading separator keeps Path.Combine from treating it as rooted, so
                ' the result is "C:\SINBACKUP\SUB\A.DAT".
                Dim newTargetPath As String = System.IO.Path.Combine(targetPath, fileN.TrimStart("\"c))

                If Not My.Computer.FileSystem.FileExists(newTargetPath) Then
                    Try
                        ' 檢查目標資料夾是否存在，不存在則創建它
                        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(newTargetPath))
                        My.Computer.FileSystem.CopyFile(FILENAME, newTargetPath, True)
                        cnt_Copied = cnt_Copied + 1
                    Catch ex As Exception
                        ' Either way the loop goes on to the next file, and the failed file is not
                        ' counted. For this HResult, Continue For only skips the DoEvents call
                        ' below; any other exception is swallowed and falls through to it.
                        If ex.HResult = -2147024891 Then
                            '如命令非法
                            Continue For
                        End If
                    End Try

                ElseIf New System.IO.FileInfo(FILENAME).Length <> New System.IO.FileInfo(newTargetPath).Length _
    Or New System.IO.FileInfo(FILENAME).LastWriteTime <> New System.IO.FileInfo(newTargetPath).LastWriteTime Then
                    Try
                        '檢查目標資料夾是否存在，不存在則創建它
                        System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(newTargetPath))
                        My.Computer.FileSystem.CopyFile(FILENAME, newTargetPath, True)
                        cnt_Copied = cnt_Copied + 1
                    Catch ex As Exception
                        ' Same handling as in the first branch: the file stays uncounted and the
                        ' loop moves on.
                        If ex.HResult = -2147024891 Then
                            '如命令非法
                            Continue For
                        End If
                    End Try
                End If
                Application.DoEvents()
            Next
        End If

        MsgBox("Finished !!")


    End Sub

    ''' <summary>
    ''' Maps ProSinMdl01.NETORSIN to a backup folder, SIN to C:\SINBACKUP and NETn to C:\LANnBACKUP
    ''' for n from 1 to 10. It creates that folder when absent, seeds the folder fields from DistDir
    ''' and runs COPYFILE. Each If tests a different value, so at most one branch runs.
    ''' </summary>
    Private Sub Cmd023_Click(sender As Object, e As EventArgs) Handles Cmd023.Click
        PanelCmd.Visible = False
        If ProSinMdl01.NETORSIN = "SIN" Then
            '檢查目標資料夾是否存在，不存在則創建它
            If Trim(Dir("C:\SINBACKUP", FileAttribute.Directory)) = "" Then
                ' Dir with the Directory attribute returns an empty string when the folder does
                ' not exist, and only then is it created.
                VB.FileSystem.MkDir("C:\SINBACKUP")
            End If
            ' Drops the last character of DistDir, its trailing separator, so "D:\DIST\" becomes
            ' "D:\DIST" and the substring in COPYFILE yields a relative path that starts with a
            ' separator. An empty DistDir would pass Mid a length of -1, which raises an error.
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\SINBACKUP"
            destinationFolder = "C:\SINBACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET1" Then
            If Trim(Dir("C:\LAN1BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN1BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN1BACKUP"
            destinationFolder = "C:\LAN1BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET2" Then
            If Trim(Dir("C:\LAN2BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN2BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN2BACKUP"
            destinationFolder = "C:\LAN2BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET3" Then
            If Trim(Dir("C:\LAN3BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN3BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN3BACKUP"
            destinationFolder = "C:\LAN3BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET4" Then
            If Trim(Dir("C:\LAN4BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN4BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN4BACKUP"
            destinationFolder = "C:\LAN4BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET5" Then
            If Trim(Dir("C:\LAN5BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN5BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN5BACKUP"
            destinationFolder = "C:\LAN5BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET6" Then
            If Trim(Dir("C:\LAN6BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN6BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN6BACKUP"
            destinationFolder = "C:\LAN6BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET7" Then
            If Trim(Dir("C:\LAN7BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN7BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN7BACKUP"
            destinationFolder = "C:\LAN7BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET8" Then
            If Trim(Dir("C:\LAN8BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN8BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN8BACKUP"
            destinationFolder = "C:\LAN8BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET9" Then
            If Trim(Dir("C:\LAN9BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN9BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN9BACKUP"
            destinationFolder = "C:\LAN9BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET10" Then
            If Trim(Dir("C:\LAN10BACKUP", FileAttribute.Directory)) = "" Then
                VB.FileSystem.MkDir("C:\LAN10BACKUP")
            End If
            sourcePath = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            sourceFolder = Mid(ProSinMdl01.DistDir, 1, Len(ProSinMdl01.DistDir) - 1)
            targetPath = "C:\LAN10BACKUP"
            destinationFolder = "C:\LAN10BACKUP"
            COPYFILE()
        End If
        If ProSinMdl01.NETORSIN = "NET1" Or ProSinMdl01.NETORSIN = "NET2" Or ProSinMdl01.NETORSIN = "NET3" _
            Or ProSinMdl01.NETORSIN = "NET4" Or ProSinMdl01.NETORSIN = "NET5" Or ProSinMdl01.NETORSIN = "NET6" _
            Or ProSinMdl01.NETORSIN = "NET7" Or ProSinMdl01.NETORSIN = "NET8" Or ProSinMdl01.NETORSIN = "NET9" _
            Or ProSinMdl01.NETORSIN = "NET10" Then
        Else
            ' Any mode other than NET1 to NET10, SIN included, closes this form after the copy and
            ' shows EXPALL. In the NET modes the form stays open, and if COPYFILE ran the copy it
            ' has revealed ButtonFR01.
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
