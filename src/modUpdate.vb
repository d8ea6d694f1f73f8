Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Module modUpdate
    ''' <summary>
    ''' Passes all four arguments unchanged to WinApi.WinInet and returns its result as-is.
    ''' </summary>
    Public Function InternetGetConnectedStateEx(ByRef lpdwFlags As Long, ByVal lpszConnectionName As String, ByVal dwNameLen As Integer, ByVal dwReserved As Long) As Long
        Return WinApi.WinInet.InternetGetConnectedStateEx(lpdwFlags, lpszConnectionName, dwNameLen, dwReserved)
    End Function
    Public Sub Sleep(ByVal dwMilliseconds As Long)
        WinApi.Kernel32.Sleep(dwMilliseconds)
    End Sub
    Public Function DeleteUrlCacheEntry(ByVal lpszUrlName As String) As Long
        Return WinApi.WinInet.DeleteUrlCacheEntry(lpszUrlName)
    End Function

    ''' <summary>
    ''' Because Open passes False, Send blocks until the response arrives, so Status is fixed before
    ''' the loop. A 200 returns the body at once. Any other status is checked ten times (timeout 0
    ''' to 9), then returns an empty string and shows the unavailable-site message.
    ''' </summary>
    Public Function NetVerzija(ByVal url) As String
        Dim http As Object, timeout As Integer
        http = CreateObject("MSXML2.XMLHTTP")
        http.Open("GET", url, False)
        http.Send()
        Do While True
            Application.DoEvents()
            If timeout = 10 Then
                NetVerzija = ""
                MsgBox("Sajt za update trenutno nije dostupan.")
                Exit Function
            End If
            If http.Status = 200 Then
                NetVerzija = http.responseText
                Exit Do
            End If
            timeout += 1
        Loop
        http = Nothing
    End Function

    Public Sub DownloadFile(url, path)
        ' Any failure here, such as a network error or an unwritable path, is silently skipped and
        ' leaves no file.
        On Error Resume Next
        Dim myfile, http
        http = CreateObject("MSXML2.XMLHTTP")
        http.Open("GET", url, False)
        http.Send()
        If http.Status = 200 Then
            myfile = CreateObject("ADODB.Stream")
            myfile.Open()
            ' Type 1 makes the stream binary, and option 2 lets SaveToFile overwrite an existing
            ' file at path.
            myfile.Type = 1
            myfile.Write(http.responseBody)
            myfile.Position = 0
            myfile.SaveToFile(path, 2)
            myfile.Close()
            myfile = Nothing
        End If
        http = Nothing
    End Sub

    Public Sub UpdateFIK()

        ' Repeats the cache deletion until the wrapper returns zero, so the version check below is
        ' not served from the local cache.
        Do While True
            Application.DoEvents()
            If DeleteUrlCacheEntry("http://" & URLUpdate & "/version.php") = 0 Then
                Exit Do
            End If
        Loop

        NET_VERSION = NetVerzija("http://" & URLUpdate & "/version.php")
        If NET_VERSION > LOCAL_VERSION Then
            ' Writes the source, target folder and program name to update.ini before starting
            ' updater.exe with argument 1.
            Dim f As New IniFile(appPath & "\\update.ini")
            f.PutINISetting("update", "url", "updates.example/quaviria")
            f.PutINISetting("update", "cilj", appPath)
            f.PutINISetting("update", "prog", "QUAVIRIA.exe")
            Process.Start(appPath & "\updater.exe", 1)

        End If
        ' Runs whether or not an update was started.
        frmCekanje.Close()
    End Sub


End Module
