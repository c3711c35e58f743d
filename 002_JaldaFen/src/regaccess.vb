''' <summary>
''' Reads values from the registry. Under Mono the registry is kept in files.
''' </summary>
Public Class regaccess

    ''' <summary>
    ''' Returns the value as text. When the key or value can't be read, the text starts with
    ''' "Unable", which callers check for.
    ''' </summary>
    Public Function ReadValue(ByVal sKeyName As String, ByVal sValueName As String) As String
        Try
            Dim oValue As Object = Microsoft.Win32.Registry.GetValue(sKeyName, sValueName, Nothing)
            If oValue IsNot Nothing Then Return oValue.ToString
        Catch ex As Exception
        End Try
        Return "Unable to read " & sKeyName & "\" & sValueName
    End Function
End Class
