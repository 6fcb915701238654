''' <summary>
''' Declares the frmOption form class, which adds no members of its own here.
''' </summary>
Public Class frmOption

End Class
