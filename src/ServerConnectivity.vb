Imports System.Net.NetworkInformation
Imports System.IO
Imports System.Runtime.InteropServices

Public Module ServerConnectivity
    ' P/Invoke：Windows Networking API
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure NETRESOURCE
        ''' <summary>
        ''' Field order and types must match the native NETRESOURCE layout. The API reads this
        ''' struct by position, so do not reorder or retype these fields.
        ''' </summary>
        Public dwScope As Integer
        Public dwType As Integer
        Public dwDisplayType As Integer
        Public dwUsage As Integer
        Public lpLocalName As String
        Public lpRemoteName As String
        Public lpComment As String
        Public lpProvider As String
    End Structure

    ''' <summary>
    ''' CharSet.Unicode binds the wide-character entry point, matching the Unicode strings in
    ''' NETRESOURCE.
    ''' </summary>
    <DllImport("mpr.dll", CharSet:=CharSet.Unicode)>
    Private Function WNetAddConnection2(ByRef lpNetResource As NETRESOURCE, lpPassword As String, lpUserName As String, dwFlags As Integer) As Integer
    End Function

    <DllImport("mpr.dll", CharSet:=CharSet.Unicode)>
    Private Function WNetCancelConnection2(lpName As String, dwFlags As Integer, fForce As Boolean) As Integer
    End Function

    ''' <summary>
    ''' ① Ping 主機
    ''' </summary>
    Public Function IsHostReachable(host As String, Optional timeoutMs As Integer = 1500) As Boolean
        Try
            Using p As New Ping()
                Dim reply = p.Send(host, timeoutMs)
                Return (reply IsNot Nothing AndAlso reply.Status = IPStatus.Success)
            End Using
        Catch ex As Exception
            ' Any exception, such as an unresolvable or empty host, counts as unreachable.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ② UNC 路徑可列舉、有無權限的驗證（不要求一定有檔案）
    ''' </summary>
    Public Function IsShareAccessible(uncPath As String) As Boolean
        Try
            If String.IsNullOrWhiteSpace(uncPath) Then Return False
            ' DistDir keeps a trailing "\" to join file names; the folder's own name has none (where "\" is no separator,
            ' as under Mono, the two names differ).
            uncPath = uncPath.TrimEnd("\"c)
            ' Exists also returns False when access is denied, so "missing" and "not permitted"
            ' look the same to the caller.
            If Not Directory.Exists(uncPath) Then Return False

            ' 嘗試做一次快速列舉（是否存在第一個項目）
            Dim any = Directory.EnumerateFileSystemEntries(uncPath).Any()
            ' any 可能為 False（資料夾為空），不代表不可連線
            Return True
        Catch ue As UnauthorizedAccessException
            Return False
        Catch ioe As IOException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ③ 讀寫測試（建立 → 寫入 → 讀回 → 刪除），成功才回 True
    ''' </summary>
    Public Structure RWResult
        Public Success As Boolean
        Public Message As String
    End Structure

    Public Function TryReadWriteTest(uncFolder As String) As RWResult
        ' Starts as a failure, so every exit except full success returns Success False with a
        ' message.
        Dim r As New RWResult With {.Success = False, .Message = ""}
        Try
            If Not Directory.Exists(uncFolder) Then
                r.Message = "目標資料夾不存在或無法存取。"
                Return r
            End If

            ' 先做一次輕量列舉（前 3 項），不強制要有檔案
            Dim list As List(Of String) = Directory.EnumerateFiles(uncFolder).Take(3).ToList()

            ' 寫入測試檔（用 GUID 避免碰撞）
            Dim testFile As String = Path.Combine(uncFolder, $"__conn_test_{Environment.MachineName}_{Guid.NewGuid():N}.tmp")
            Dim content As String = $"Test from {Environment.MachineName} at {DateTime.Now:yyyy-MM-dd HH:mm:ss}"

            File.WriteAllText(testFile, content)
            Dim back As String = File.ReadAllText(testFile)
            File.Delete(testFile)

            r.Success = True
            ' The count is at most 3 because of Take(3), and only files are counted, not folders.
            r.Message = $"讀寫測試成功。列出檔案數：{list.Count}；測試內容：{back}"
            Return r

        Catch ue As UnauthorizedAccessException
            r.Message = "權限不足：無法於共享資料夾進行寫入/刪除。"
            Return r
        Catch ioe As IOException
            r.Message = $"I/O 錯誤（可能 SMB 連線或路徑問題）：{ioe.Message}"
            Return r
        Catch ex As Exception
            r.Message = $"未知錯誤：{ex.Message}"
            Return r
        End Try
    End Function

    ''' <summary>
    ''' （可選）使用 NET USE 的替代方式：用 Windows Network API 建立未掛載連線（不需要分配磁碟代號）
    ''' 常用於預先帶入帳密進行連線測試；若你已用系統的認證連線（例如 Windows 登入時已登入網域），可略過本法。
    ''' </summary>
    Public Function ConnectShareWithCredential(remoteUnc As String, username As String, password As String, Optional localDriveLetter As String = Nothing) As Boolean
        ' 例：remoteUnc = "\\server\share", username = "DOMAIN\user", password = "xxxxx"
        Dim nr As New NETRESOURCE With {
            .dwType = 1, ' RESOURCETYPE_DISK
            .lpRemoteName = remoteUnc,
            .lpLocalName = localDriveLetter ' 若指定如 "X:" 則會 mount
        }
        ' Zero means NO_ERROR. Any other Win32 error code is reduced to False here, so callers
        ' cannot tell bad credentials from an unreachable host.
        Dim rc As Integer = WNetAddConnection2(nr, password, username, 0)
        Return (rc = 0)
    End Function

    ''' <summary>
    ''' （可選）中斷 Network API 連線
    ''' </summary>
    Public Function DisconnectShare(target As String) As Boolean
        ' target 可傳 "X:" 或 UNC
        Dim rc As Integer = WNetCancelConnection2(target, 0, True)
        ' fForce True drops the connection even if files on it are still open.
        Return (rc = 0)
    End Function
End Module
