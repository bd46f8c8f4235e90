Namespace YFile
Public Module FClass
    ''' <summary>
    ''' True only for an existing file; a folder path gives False.
    ''' </summary>
    Public Function IsFileOk(ByVal F As String) As Boolean
        Return My.Computer.FileSystem.FileExists(F)
    End Function
End Module
End Namespace
