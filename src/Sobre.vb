''' <summary>
''' Carries no code of its own: the class body is empty.
''' </summary>
Public Class Sobre

End Class
