' Stand-in for Scripting.FileSystemObject (the Windows Script Runtime, a COM library that is not
' here). CreateObject("Scripting.FileSystemObject") finds this class by its full name under Mono.
' A small replacement doing the file work the program asks for through System.IO: CopyFile,
' GetFolder(..).Files, GetFile(..) (DateLastModified, Size, Name, Path) and the volume serial of a
' drive. Paths are taken as System.IO takes them; a "\" inside a name also divides folder from file
' name, so a Windows path used as one flat file name (as under Mono) keeps its folder and name.
Imports System.IO

Namespace Scripting

    Public Class FileSystemObject

        ''' <summary>Copies the file (or every file matching * and ? in the name) to Destination; a
        ''' Destination ending in a separator, or any destination of a wildcard copy, is a folder.</summary>
        Public Sub CopyFile(Source As String, Destination As String, Optional OverWriteFiles As Boolean = True)
            Dim folder As String = FolderPart(Source), pattern As String = NamePart(Source)
            Dim wild As Boolean = pattern.IndexOfAny(New Char() {"*"c, "?"c}) >= 0
            Dim sources As New List(Of String)
            If wild Then
                For Each f As File In New Folder(folder).Files
                    If NameMatches(f.Name, pattern) Then sources.Add(f.Path)
                Next
            ElseIf IO.File.Exists(Source) Then
                sources.Add(Source)
            End If
            If sources.Count = 0 Then Throw New FileNotFoundException("File not found", Source)
            Dim toFolder As Boolean = wild OrElse Destination.EndsWith("\") OrElse Destination.EndsWith("/")
            If toFolder AndAlso Not (Destination.EndsWith("\") OrElse Destination.EndsWith("/")) Then Destination &= SeparatorFor(Destination)
            For Each src As String In sources
                Dim target As String = If(toFolder, Destination & NamePart(src), Destination)
                Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(target))
                If Not Directory.Exists(dir) Then Throw New DirectoryNotFoundException("Path not found: " & target)
                If Not OverWriteFiles AndAlso IO.File.Exists(target) Then Throw New IOException("File already exists: " & target)
                IO.File.Copy(src, target, True)
            Next
        End Sub

        Public Function GetFolder(FolderPath As String) As Folder
            Dim f As New Folder(FolderPath)
            If Not Directory.Exists(f.RealDirectory) Then Throw New DirectoryNotFoundException("Path not found: " & FolderPath)
            Return f
        End Function

        Public Function GetFile(FilePath As String) As File
            If Not IO.File.Exists(FilePath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(Path.GetFullPath(FilePath))
        End Function

        Public Function GetAbsolutePathName(Path As String) As String
            Return IO.Path.GetFullPath(Path)
        End Function

        ''' <summary>The drive of a path: "X:" for a Windows drive letter, else the mount point (volume)
        ''' the path lies on.</summary>
        Public Function GetDriveName(Path As String) As String
            If Path.Length >= 2 AndAlso Char.IsLetter(Path(0)) AndAlso Path(1) = ":"c Then Return Path.Substring(0, 2)
            Dim full As String = IO.Path.GetFullPath(Path)
            Dim best As String = ""
            For Each d As DriveInfo In DriveInfo.GetDrives()
                Dim root As String = d.RootDirectory.FullName
                Dim rootSlash As String = If(root.EndsWith("/"), root, root & "/")
                If (full = root OrElse full.StartsWith(rootSlash)) AndAlso root.Length > best.Length Then best = root
            Next
            Return best
        End Function

        Public Function GetDrive(DriveSpec As String) As Drive
            Return New Drive(DriveSpec)
        End Function

        Friend Shared Function FolderPart(p As String) As String
            Dim i As Integer = p.LastIndexOfAny(New Char() {"\"c, "/"c})
            Return If(i < 0, "", p.Substring(0, i + 1))
        End Function

        Friend Shared Function NamePart(p As String) As String
            Return p.Substring(FolderPart(p).Length)
        End Function

        Friend Shared Function SeparatorFor(p As String) As String
            Return If(p.Contains("\") AndAlso Not p.Contains("/"), "\", "/")
        End Function

        ''' <summary>Windows wildcard match: * any run, ? one character; "*.*" also takes names without a dot.</summary>
        Private Shared Function NameMatches(name As String, pattern As String) As Boolean
            If pattern = "*.*" OrElse pattern = "*" Then Return True
            Dim rx As String = "^" & Text.RegularExpressions.Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".") & "$"
            Return Text.RegularExpressions.Regex.IsMatch(name, rx, Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function
    End Class

    Public Class Folder
        ''' <summary>The directory System.IO sees, and the name prefix its files carry there (the Windows
        ''' folder of a flat file name, "" for a real directory).</summary>
        Friend ReadOnly RealDirectory As String
        Private ReadOnly _prefix As String

        Friend Sub New(folderPath As String)
            If folderPath = "" Then folderPath = "." & Path.DirectorySeparatorChar
            If Not (folderPath.EndsWith("\") OrElse folderPath.EndsWith("/")) Then folderPath &= FileSystemObject.SeparatorFor(folderPath)
            Dim probe As String = Path.GetFullPath(folderPath & "x")
            RealDirectory = Path.GetDirectoryName(probe)
            Dim n As String = Path.GetFileName(probe)
            _prefix = n.Substring(0, n.Length - 1)
        End Sub

        Public ReadOnly Property Files As Files
            Get
                Dim list As New List(Of File)
                For Each f As String In Directory.GetFiles(RealDirectory)
                    Dim n As String = Path.GetFileName(f)
                    If n.StartsWith(_prefix, StringComparison.OrdinalIgnoreCase) AndAlso n.IndexOf("\"c, _prefix.Length) < 0 Then
                        list.Add(New File(f))
                    End If
                Next
                Return New Files(list)
            End Get
        End Property
    End Class

    Public Class Files
        Implements IEnumerable

        Private ReadOnly _list As List(Of File)

        Friend Sub New(list As List(Of File))
            _list = list
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class File
        Private ReadOnly _path As String

        Friend Sub New(fullPath As String)
            _path = fullPath
        End Sub

        Public ReadOnly Property Path As String
            Get
                Return _path
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return FileSystemObject.NamePart(_path)
            End Get
        End Property

        Public ReadOnly Property DateLastModified As Date
            Get
                Return IO.File.GetLastWriteTime(_path)
            End Get
        End Property

        Public ReadOnly Property Size As Long
            Get
                Return New FileInfo(_path).Length
            End Get
        End Property
    End Class

    Public Class Drive
        Private ReadOnly _spec As String

        Friend Sub New(spec As String)
            _spec = spec
        End Sub

        ''' <summary>The volume's serial number: the file-system id the kernel reports for it (statvfs
        ''' f_fsid), folded to 32 bits as a Windows volume serial is.</summary>
        Public ReadOnly Property SerialNumber As Integer
            Get
                Dim st As Mono.Unix.Native.Statvfs
                If Mono.Unix.Native.Syscall.statvfs(_spec, st) <> 0 Then
                    Throw New IOException("Device unavailable: " & _spec)
                End If
                Dim folded As UInteger = CUInt((st.f_fsid And &HFFFFFFFFUL) Xor (st.f_fsid >> 32))
                Return BitConverter.ToInt32(BitConverter.GetBytes(folded), 0)
            End Get
        End Property
    End Class

End Namespace
