''' <summary>
''' Declares the class with no members of its own, so it adds no fields, methods or behaviour.
''' </summary>
Public Class frmTag

End Class
