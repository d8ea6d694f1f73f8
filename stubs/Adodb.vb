' Stands in for the COM object ADODB.Stream (Microsoft ActiveX Data Objects) as the program uses it:
' binary bytes written into the stream and saved to a file, through the framework's file classes.
' CreateObject("ADODB.Stream") makes this class through its ProgId.
Namespace Global.ADODB

    <System.Runtime.InteropServices.ProgId("ADODB.Stream")>
    Public Class Stream
        Private data As System.IO.MemoryStream
        ' 1 adTypeBinary, 2 adTypeText
        Public Property Type As Integer = 2

        Public Sub Open()
            data = New System.IO.MemoryStream
        End Sub

        Public Sub Write(Buffer As Byte())
            data.Write(Buffer, 0, Buffer.Length)
        End Sub

        Public Property Position As Long
            Get
                Return data.Position
            End Get
            Set(value As Long)
                data.Position = value
            End Set
        End Property

        ' Options: 1 adSaveCreateNotExist (refuses an existing file), 2 adSaveCreateOverWrite.
        Public Sub SaveToFile(FileName As String, Optional Options As Integer = 1)
            If Options <> 2 AndAlso System.IO.File.Exists(FileName) Then
                Throw New System.IO.IOException("Write to file failed: " & FileName & " exists.")
            End If
            System.IO.File.WriteAllBytes(FileName, data.ToArray())
        End Sub

        Public Sub Close()
            data = Nothing
        End Sub
    End Class
End Namespace
