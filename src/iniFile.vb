''' <summary>
''' Reads and writes single keys of one INI file, whose path is set at construction, through the
''' Windows profile-string functions.
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' Public and mutable, so changing it sends later reads and writes to another file.
    ''' </summary>
    Public sPath As String

    Private Shared Function WritePrivateProfileString(sSection As String, sKey As String, sValue As String, sFilePath As String) As Long
        Return WinApi.Kernel32.WritePrivateProfileString(sSection, sKey, sValue, sFilePath)
    End Function

    Private Shared Function GetPrivateProfileString(
        sSection As String,
        sKey As String,
        sDefinition As String,
        sReturnValue As System.Text.StringBuilder,
        iSize As Integer,
        sFilePath As String) As Integer
        Return WinApi.Kernel32.GetPrivateProfileString(sSection, sKey, sDefinition, sReturnValue, iSize, sFilePath)
    End Function

    Public Sub New(INIPath As String)
        sPath = INIPath
    End Sub

    Public Sub PutINISetting(sSection As String, sKey As String, sValue As String)
        WritePrivateProfileString(sSection, sKey, sValue, sPath)
    End Sub

    Public Function GetINISetting(sSection As String, sKey As String) As String
        Dim s As New System.Text.StringBuilder(255)
        ' A missing key or section yields the empty default, and values longer than 254 characters
        ' come back cut short, since the 255-character buffer also holds the terminator.
        Dim i = GetPrivateProfileString(sSection, sKey, "", s, 255, sPath)
        Return s.ToString
    End Function
End Class
