''' <summary>
''' Controls come from the designer partial; no values are loaded or validated here.
''' </summary>
Public Class frmOptionsGL
End Class
