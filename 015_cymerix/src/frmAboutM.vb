''' <summary>
''' Declares the frmAboutM form class, whose body here adds no members or handlers.
''' </summary>
Public Class frmAboutM

End Class
