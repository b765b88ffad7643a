''' <summary>
''' Declares a public class with no fields, methods or behaviour.
''' </summary>
Public Class frmPreviewGL
End Class
