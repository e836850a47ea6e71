''' <summary>
''' Holds a Boolean error flag and a message string, with no behavior.
''' </summary>
Public Class Respuesta
    Public Err As Boolean
    Public mensaje As String
End Class
