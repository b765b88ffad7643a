''' <summary>
''' Controls are built in the designer partial; the title bar has no close box.
''' </summary>
Public Class frmReports

End Class
