Imports System.Net
Imports System.IO
Module modFTP
    ''' <summary>
    ''' Lists RemotePath, downloads every listed name containing ".mdb" (case-sensitive) into
    ''' LocalPath, asks the web server to delete the received mdb files, then restores
    ''' frmKnjizenje's cursor and invokes its ToolStripButton23 handler.
    ''' </summary>
    Public Sub FTPDownloadFile(RemotePath As String, User As String, Password As String, LocalPath As String)

        Dim FTPListRequest As FtpWebRequest = CType(WebRequest.Create(RemotePath), FtpWebRequest)
        FTPListRequest.Credentials = New NetworkCredential(User, Password)
        FTPListRequest.Method = WebRequestMethods.Ftp.ListDirectory
        Dim FTPResponse As FtpWebResponse = CType(FTPListRequest.GetResponse(), FtpWebResponse)
        Dim responseStream As New StreamReader(FTPResponse.GetResponseStream())
        Dim FileList As New List(Of String)
        Dim line As String
        Dim i As Integer
        line = responseStream.ReadLine()
        ' ListDirectory returns one name per line; reading stops at end of stream or at the first
        ' empty line.
        While Not String.IsNullOrEmpty(line)
            FileList.Add(line)
            line = responseStream.ReadLine()
        End While
        responseStream.Close()

        Using Client As New WebClient()
            With Client
                .Credentials = New NetworkCredential(User, Password)
                For i = 0 To FileList.Count - 1
                    If (FileList(i).Contains(".mdb")) Then
                        Dim Source As String = RemotePath & "/" & FileList(i).ToString
                        Dim Destination As String = LocalPath & "\" & FileList(i).ToString
                        ' Names such as "..\x.mdb" would resolve outside LocalPath, so any
                        ' destination that fails IsInsideFolder is skipped rather than written.
                        If IsInsideFolder(LocalPath, Destination) Then
                            .DownloadFile(Source, Destination)
                        End If
                    End If
                Next
            End With
        End Using
        'SETNA OPERACIJA BRISANJA SA WEB SERVERA NAKON PRIMLJENIH FAJLOVA
        Dim Vracam As String = IzbrisiPrimljeneFajloveNaWEB(RemotePath & "/" & ModQUAVIRIA.FTPRemoteDir, "mdb")
        ' The body runs once whichever value came back, since both the Exit Do and the Until test
        ' end the loop after the first pass.
        Do
            Application.DoEvents()
            If Vracam = "1" Then
                Exit Do
            End If
        Loop Until Vracam <> "1"
        frmKnjizenje.Cursor = Cursors.Default
        frmKnjizenje.ToolStripButton23_Click(Nothing, Nothing)
    End Sub

    Private Function IsInsideFolder(BaseDir As String, FilePath As String) As Boolean
        ' Appending "\" makes the base end with a separator, so "C:\data2\f.mdb" does not count as
        ' inside "C:\data"; the length test rejects the base folder itself.
        Dim baseFull As String = Path.GetFullPath(BaseDir & "\")
        Dim fileFull As String = Path.GetFullPath(FilePath)
        Return fileFull.Length > baseFull.Length AndAlso fileFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    End Function

    Function IzbrisiPrimljeneFajloveNaWEB(RemotePath As String, Extenzija As String) As String
        Dim Vracam As String = "0"
        Dim objHTTP As New MSXML2.XMLHTTP
        objHTTP.open("POST", "https://" & Replace(RemotePath, "ftp://", "") & "/deletefilewithext.php?ext=" & Extenzija, False)
        objHTTP.send()

        Do
            Application.DoEvents()
            ' Because send was synchronous, readyState is already 4 on the first pass and the loop
            ' exits at once.
            If objHTTP.readyState = 4 Then
                ' Returns "1" only for HTTP 200 with a body of exactly "1"; any other status or
                ' body leaves "0".
                If objHTTP.status = 200 And objHTTP.responseText = "1" Then ' radio je bez greške
                    Vracam = objHTTP.responseText
                End If
                Exit Do
            End If
        Loop
        Return Vracam
    End Function

    Public Sub FTPFileRename(RemotePath As String, RemoteFileForRename As String, User As String, Password As String, RemoteFileToRename As String)

        ' Create an FTP Request
        Dim ftpRequest As FtpWebRequest = CType(WebRequest.Create(RemotePath & "/" & RemoteFileForRename), FtpWebRequest)

        ' Log in to the FTP Server with the User Name and Password Provided
        ftpRequest.Credentials = New NetworkCredential(User, Password)

        ' Specify the command to be executed.
        ftpRequest.Method = WebRequestMethods.Ftp.Rename

        ' Specify the new file name
        ftpRequest.RenameTo = RemoteFileToRename

        ' Making connection to make the File Rename
        Try

            ' FtpWebRequest usually raises a WebException for error replies, so most failures
            ' reach the Catch block rather than the status test.
            Dim ftpResponse As FtpWebResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)

            Dim statusDescription As String = ftpResponse.StatusDescription
            Dim statusCode As FtpStatusCode = ftpResponse.StatusCode
            If statusCode <> FtpStatusCode.FileActionOK Then
                MsgBox("Rename failed.  Returned status =  " & statusCode & " " & statusDescription)
            Else
                MsgBox("Rename succeeded")
            End If
            ftpResponse.Close()

        Catch FtpEx As System.Exception

            MsgBox("Rename failed. " & FtpEx.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Has no Try block, so a failed delete throws to the caller; success is only written to the
    ''' console.
    ''' </summary>
    Public Sub FTPFileDelete(RemotePath As String, RemoteFileForDelete As String, User As String, Password As String)
        ' Create an FTP Request
        Dim ftpRequest As FtpWebRequest
        ftpRequest = CType(WebRequest.Create(RemotePath & "/" & RemoteFileForDelete), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(User, Password)

        ' Specify the command to be executed.
        ftpRequest.Method = WebRequestMethods.Ftp.DeleteFile

        ' Get the ftp response stream.
        Dim ftpResponse = CType(ftpRequest.GetResponse(), FtpWebResponse)

        Console.WriteLine("Delete status: {0}", ftpResponse.StatusDescription)

        ftpResponse.Close()
    End Sub

End Module
