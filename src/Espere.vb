''' <summary>
''' Declares the Espere class with no members or code of its own.
''' </summary>
Public Class Espere

End Class
