''' <summary>
''' Holds one shared, writable connection string visible throughout the project.
''' </summary>
Module modUniversal
    Public ConnString As String = ""
End Module
