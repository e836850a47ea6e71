''' <summary>
''' Declares the Actualizar class, which holds no members or logic here.
''' </summary>
Public Class Actualizar

End Class
