''' <summary>
''' Dialog that asks for the starting voucher number. Its controls are set up in the designer.
''' </summary>
Public Class frmCounter

End Class
