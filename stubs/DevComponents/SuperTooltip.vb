' Stand-in for the DevComponents DotNetBar SuperTooltip and the provider interface that gives a
' tooltip its area: no tooltip is shown, so hiding one does nothing.
Imports System.ComponentModel
Imports System.Drawing

Namespace DevComponents.DotNetBar

    Public Interface ISuperTooltipInfoProvider
        Sub Show()
        Sub Hide()
        ReadOnly Property ComponentRectangle As Rectangle
        Event DisplayTooltip As EventHandler
        Event HideTooltip As EventHandler
    End Interface

    Public Class SuperTooltip
        Inherits Component

        Public Property LicenseKey As String

        Public Sub HideTooltip()
        End Sub
    End Class

End Namespace
