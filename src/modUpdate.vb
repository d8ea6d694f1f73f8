Imports System.IO
Imports System.IO.Compression
Imports System.Windows.Forms
Module modUpdate
    Public Declare Function InternetGetConnectedStateEx Lib "wininet.dll" (ByRef lpdwFlags As Long, ByVal lpszConnectionName As String, ByVal dwNameLen As Integer, ByVal dwReserved As Long) As Long
    Public Declare Sub Sleep Lib "kernel32.dll" (ByVal dwMilliseconds As Long)
    Public Declare Function DeleteUrlCacheEntry Lib "wininet.dll" Alias "DeleteUrlCacheEntryA" (ByVal lpszUrlName As String) As Long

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
        On Error Resume Next
        Dim myfile, http
        http = CreateObject("MSXML2.XMLHTTP")
        http.Open("GET", url, False)
        http.Send()
        If http.Status = 200 Then
            myfile = CreateObject("ADODB.Stream")
            myfile.Open()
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

        Do While True
            Application.DoEvents()
            If DeleteUrlCacheEntry("http://" & URLUpdate & "/version.txt") = 0 Then
                Exit Do
            End If
        Loop

        NET_VERSION = NetVerzija(URLUpdate & "/version.php")
        If NET_VERSION > LOCAL_VERSION Then
            Dim f As New IniFile(appPath & "\\update.ini")
            f.PutINISetting("update", "url", "updates.example/quaviria")
            f.PutINISetting("update", "cilj", appPath)
            f.PutINISetting("update", "prog", "QUAVIRIA.exe")
            Process.Start(appPath & "\updater.exe", 1)

        End If
        frmCekanje.Close()
    End Sub


End Module
