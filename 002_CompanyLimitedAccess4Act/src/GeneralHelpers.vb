Partial Module General

    ' GetLongPathNameA of kernel32: the long name of lpszShortPath goes into the buffer with a
    ' terminating null; returns its length, the size needed when the buffer is too small, or 0.
    Private Declare Function GetLongPathName Lib "kernel32" Alias "GetLongPathNameA" ( _
        ByVal lpszShortPath As String, ByVal lpszLongPath As String, ByVal cchBuffer As Integer) As Integer

    ''' <summary>
    ''' The value as text; Nothing and DBNull give an empty string.
    ''' </summary>
    Public Function GStr(ByVal Value As Object) As String
        If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return ""
        Return CStr(Value)
    End Function

End Module
