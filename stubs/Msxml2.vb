' Stands in for the COM object MSXML2.XMLHTTP (Microsoft XML Core Services, HTTP requests). The
' request is handed to the framework's HttpWebRequest; CreateObject("MSXML2.XMLHTTP") makes this
' class through its ProgId.
Namespace Global.MSXML2

    <System.Runtime.InteropServices.ProgId("MSXML2.XMLHTTP")>
    Public Class XMLHTTP
        Private method As String, url As String, async As Boolean
        ' 0 uninitialised, 1 opened, 4 completed; status is the HTTP status code once completed.
        Public Property readyState As Integer
        Public Property status As Integer
        Public Property responseBody As Byte()

        Public ReadOnly Property responseText As String
            Get
                Return If(responseBody Is Nothing, "", System.Text.Encoding.UTF8.GetString(responseBody))
            End Get
        End Property

        ' Asynchronous unless varAsync is False, as in MSXML.
        Public Sub open(bstrMethod As String, bstrUrl As String, Optional varAsync As Object = True)
            method = bstrMethod : url = bstrUrl : async = CBool(varAsync)
            status = 0 : responseBody = Nothing : readyState = 1
        End Sub

        ' A synchronous send raises the connection error; an asynchronous one ends with status 0.
        Public Sub send(Optional varBody As Object = Nothing)
            If async Then
                System.Threading.Tasks.Task.Run(Sub()
                                                    Try
                                                        Exchange(varBody)
                                                    Catch ex As System.Net.WebException
                                                    End Try
                                                    readyState = 4
                                                End Sub)
            Else
                Exchange(varBody)
                readyState = 4
            End If
        End Sub

        Private Sub Exchange(body As Object)
            Dim request = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
            request.Method = method
            If body IsNot Nothing Then
                Dim bytes = If(TypeOf body Is Byte(), CType(body, Byte()), System.Text.Encoding.UTF8.GetBytes(CStr(body)))
                Using s = request.GetRequestStream()
                    s.Write(bytes, 0, bytes.Length)
                End Using
            ElseIf method.ToUpperInvariant() = "POST" Then
                request.ContentLength = 0
            End If
            Dim response As System.Net.HttpWebResponse
            Try
                response = CType(request.GetResponse(), System.Net.HttpWebResponse)
            Catch ex As System.Net.WebException When ex.Response IsNot Nothing
                response = CType(ex.Response, System.Net.HttpWebResponse)
            End Try
            Dim memory As New System.IO.MemoryStream
            Using response
                response.GetResponseStream().CopyTo(memory)
                responseBody = memory.ToArray()
                status = CInt(response.StatusCode)
            End Using
        End Sub
    End Class
End Namespace
