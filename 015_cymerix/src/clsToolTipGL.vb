' Makes one DataGridView cell a DotNetBar ISuperTooltipInfoProvider: Show and Hide only raise the
' matching events, and ComponentRectangle maps the cell's content area to screen coordinates. The
' stored cell is the only state, and reading the rectangle goes through that cell's DataGridView.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Public Class clsToolTipGL
    Inherits Component
    Implements ISuperTooltipInfoProvider


    'The member variables
    Private d_Cell As DataGridViewCell


    Public Sub New(ByVal cell As DataGridViewCell)
        'Call the base constructor
        MyBase.New()

        'Set the member variables
        d_Cell = cell
    End Sub


    'The Show and Hide methods
    Public Sub Show() Implements ISuperTooltipInfoProvider.Show
        RaiseEvent DisplayTooltip(Me, New System.EventArgs)

    End Sub

    Public Sub Hide() Implements ISuperTooltipInfoProvider.Hide
        RaiseEvent HideTooltip(Me, New System.EventArgs)

    End Sub

    'The ComponentRectagle property
    Public ReadOnly Property ComponentRectangle() As Rectangle Implements ISuperTooltipInfoProvider.ComponentRectangle
        Get
            Dim rect As Rectangle = d_Cell.ContentBounds
            ' Offset moves the cell-relative content bounds by the cell's display origin in the
            ' grid, keeping Width and Height, which gives the same point as the Size addition in
            ' clsToolTip.
            rect.Offset(d_Cell.DataGridView.GetCellDisplayRectangle(d_Cell.ColumnIndex, d_Cell.RowIndex, False).Location)
            ' With grid point (102,43) and the grid's client origin at screen (500,300), the
            ' result is (602,343).
            rect.Location = d_Cell.DataGridView.PointToScreen(rect.Location)
            Return rect
        End Get
    End Property


    'The events
    Public Event DisplayTooltip(ByVal sender As Object, ByVal e As EventArgs) Implements ISuperTooltipInfoProvider.DisplayTooltip

    Public Event HideTooltip(ByVal sender As Object, ByVal e As EventArgs) Implements ISuperTooltipInfoProvider.HideTooltip

End Class
