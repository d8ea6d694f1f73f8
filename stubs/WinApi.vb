' Stands in for the Windows DLLs the program declares: kernel32 (private profile strings, Sleep),
' wininet (URL cache, connection state) and shell32 (known folders, opening a document with the
' program the desktop associates with it, here xdg-open from Debian's xdg-utils).
Namespace Global.WinApi

    Public NotInheritable Class Kernel32

        ' Windows' rules: section and key names match case-insensitively and trimmed; a missing file,
        ' section or key gives the default; the value is trimmed and loses one pair of enclosing quotes;
        ' at most nSize - 1 characters are returned.
        Public Shared Function GetPrivateProfileString(lpAppName As String, lpKeyName As String, lpDefault As String,
                                                       lpReturnedString As System.Text.StringBuilder, nSize As Integer,
                                                       lpFileName As String) As Integer
            Dim value As String = If(lpDefault, "").TrimEnd()
            Dim lines = ReadLines(lpFileName)
            Dim i = FindSection(lines, lpAppName)
            If i >= 0 Then
                For i = i + 1 To lines.Count - 1
                    If IsSection(lines(i)) Then Exit For
                    If KeyOf(lines(i)) IsNot Nothing AndAlso String.Equals(KeyOf(lines(i)), Trim(lpKeyName), StringComparison.OrdinalIgnoreCase) Then
                        value = lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
                        If value.Length > 1 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
                            value = value.Substring(1, value.Length - 2)
                        End If
                        Exit For
                    End If
                Next
            End If
            If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
            lpReturnedString.Length = 0
            lpReturnedString.Append(value)
            Return value.Length
        End Function

        ' Nothing as lpString deletes the key, Nothing as lpKeyName the whole section; the file and the
        ' section are created on the first write.
        Public Shared Function WritePrivateProfileString(lpAppName As String, lpKeyName As String, lpString As String,
                                                         lpFileName As String) As Integer
            If lpAppName Is Nothing Then Return 0
            Dim lines = ReadLines(lpFileName)
            Dim s = FindSection(lines, lpAppName)
            If s < 0 Then
                If lpKeyName Is Nothing OrElse lpString Is Nothing Then Return 1
                lines.Add("[" & Trim(lpAppName) & "]")
                s = lines.Count - 1
            End If
            Dim e = s + 1
            While e < lines.Count AndAlso Not IsSection(lines(e))
                e += 1
            End While
            If lpKeyName Is Nothing Then
                lines.RemoveRange(s, e - s)
            Else
                Dim k = -1
                For i = s + 1 To e - 1
                    If KeyOf(lines(i)) IsNot Nothing AndAlso String.Equals(KeyOf(lines(i)), Trim(lpKeyName), StringComparison.OrdinalIgnoreCase) Then k = i : Exit For
                Next
                If lpString Is Nothing Then
                    If k >= 0 Then lines.RemoveAt(k)
                ElseIf k >= 0 Then
                    lines(k) = Trim(lpKeyName) & "=" & lpString
                Else
                    ' A new key goes after the section's last entry, before its trailing blank lines.
                    While e > s + 1 AndAlso lines(e - 1).Trim() = ""
                        e -= 1
                    End While
                    lines.Insert(e, Trim(lpKeyName) & "=" & lpString)
                End If
            End If
            System.IO.File.WriteAllText(lpFileName, String.Join(vbCrLf, lines) & vbCrLf)
            Return 1
        End Function

        Public Shared Sub Sleep(dwMilliseconds As Long)
            System.Threading.Thread.Sleep(CInt(dwMilliseconds))
        End Sub

        Private Shared Function ReadLines(path As String) As List(Of String)
            If Not System.IO.File.Exists(path) Then Return New List(Of String)
            Return New List(Of String)(System.IO.File.ReadAllLines(path))
        End Function

        Private Shared Function IsSection(line As String) As Boolean
            Return line.TrimStart().StartsWith("[")
        End Function

        Private Shared Function FindSection(lines As List(Of String), name As String) As Integer
            For i = 0 To lines.Count - 1
                Dim t = lines(i).Trim()
                If t.StartsWith("[") AndAlso t.IndexOf("]"c) > 0 AndAlso
                   String.Equals(t.Substring(1, t.IndexOf("]"c) - 1).Trim(), Trim(name), StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Shared Function KeyOf(line As String) As String
            If line.TrimStart().StartsWith(";") OrElse line.IndexOf("="c) < 0 Then Return Nothing
            Return line.Substring(0, line.IndexOf("="c)).Trim()
        End Function
    End Class

    Public NotInheritable Class WinInet
        ' There is no URL cache here, so there is never an entry to delete: FALSE, as Windows answers
        ' for a URL that is not in the cache.
        Public Shared Function DeleteUrlCacheEntry(lpszUrlName As String) As Long
            Return 0
        End Function

        ' TRUE with INTERNET_CONNECTION_LAN (2) while a network interface is up, else FALSE with
        ' INTERNET_CONNECTION_OFFLINE (&H20).
        Public Shared Function InternetGetConnectedStateEx(ByRef lpdwFlags As Long, lpszConnectionName As String,
                                                           dwNameLen As Integer, dwReserved As Long) As Long
            Dim up = System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            lpdwFlags = If(up, 2, &H20)
            Return If(up, 1, 0)
        End Function
    End Class

    Public NotInheritable Class Shell32
        ' FOLDERID_Downloads is the one folder the program asks for: the desktop's download folder.
        ' Like Windows, the path comes back in memory the caller frees with Marshal.FreeCoTaskMem.
        Public Shared Function SHGetKnownFolderPath(rfid As Guid, dwFlags As UInteger, hToken As IntPtr, ByRef pszPath As IntPtr) As Integer
            If rfid <> New Guid("{374DE290-123F-4565-9164-39C4925E467B}") Then Return &H80070002
            Dim home = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile)
            pszPath = System.Runtime.InteropServices.Marshal.StringToCoTaskMemUni(
                If(Environment.GetEnvironmentVariable("XDG_DOWNLOAD_DIR"), System.IO.Path.Combine(home, "Downloads")))
            Return 0
        End Function

        ' Opens a document in the desktop's viewer, as Windows' shell does for Process.Start(file).
        Public Shared Function ShellExecute(lpFile As String) As Process
            Return Process.Start("xdg-open", """" & lpFile.Replace("\"c, "/"c) & """")
        End Function
    End Class
End Namespace
