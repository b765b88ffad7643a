' Stand-in for the DevComponents DoubleInput editor: a text box for a number.
Imports System.Windows.Forms

Namespace DevComponents.Editors

    Public Class DoubleInput
        Inherits TextBox
    End Class

End Namespace
