' Stand-in for the DevComponents DotNetBar items (BaseItem, ButtonItem) and their ItemPanel:
' the items are WinForms menu items, so they show their text and raise Click, and the item
' panel is a tool strip that lays them out; sub items open as a drop-down.
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    Public Class BaseItem
        Inherits ToolStripMenuItem

        Public ReadOnly Property SubItems() As ToolStripItemCollection
            Get
                Return DropDownItems
            End Get
        End Property
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Public Property AutoExpandOnClick As Boolean
        Public Property ButtonStyle As eButtonStyle
        Public Property ColorTable As eButtonColor
        Public Property OptionGroup As String
    End Class

    Public Class ItemPanel
        Inherits ToolStrip

        Public ReadOnly Property BackgroundStyle As BoxStyle = New BoxStyle()
        Public Property LicenseKey As String

        Public Sub New()
            MyBase.New()
            GripStyle = ToolStripGripStyle.Hidden
        End Sub

        Public Property LayoutOrientation As eOrientation
            Get
                Return If(LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow, eOrientation.Vertical, eOrientation.Horizontal)
            End Get
            Set(value As eOrientation)
                LayoutStyle = If(value = eOrientation.Vertical, ToolStripLayoutStyle.VerticalStackWithOverflow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            If Not BackgroundStyle.BackColor.IsEmpty Then BackColor = BackgroundStyle.BackColor
            MyBase.OnHandleCreated(e)
        End Sub
    End Class

End Namespace
