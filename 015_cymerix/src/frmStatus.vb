''' <summary>
''' Declares the status form class, which defines no fields, methods or event handlers of its own.
''' </summary>
Public Class frmStatus

End Class
