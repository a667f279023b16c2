''' <summary>
''' Declares the form class, which has no members of its own.
''' </summary>
Public Class fLoading

End Class
