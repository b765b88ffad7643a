' Stand-in for the DevComponents DotNetBar panels (ExpandablePanel, Controls.GroupPanel) and the
' style settings the designers give them: plain WinForms panels; the expandable panel paints
' its title bar and folds to it when the title is clicked.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class ExpandablePanel
        Inherits Panel

        Private Const TitleHeight As Integer = 26
        Private m_Expanded As Boolean = True
        Private m_TitleText As String = ""

        Public ReadOnly Property Style As PanelStyle = New PanelStyle()
        Public ReadOnly Property TitleStyle As PanelStyle = New PanelStyle()
        Public ReadOnly Property ColorScheme As ColorScheme = New ColorScheme()
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property ExpandOnTitleClick As Boolean
        Public Property ExpandButtonVisible As Boolean = True
        Public Property ExpandedBounds As Rectangle

        Public Event ExpandedChanged(ByVal sender As Object, ByVal e As ExpandedChangeEventArgs)

        Public Sub New()
            Padding = New Padding(0, TitleHeight, 0, 0)
            ResizeRedraw = True
        End Sub

        Public Property TitleText As String
            Get
                Return m_TitleText
            End Get
            Set(value As String)
                m_TitleText = value
                Invalidate()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return m_Expanded
            End Get
            Set(value As Boolean)
                If value = m_Expanded Then Exit Property
                If Not value Then ExpandedBounds = Bounds
                m_Expanded = value
                Height = If(value, ExpandedBounds.Height, TitleHeight)
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs())
            End Set
        End Property

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            ' While the expand button is visible, any click in the title bar folds or unfolds the
            ' panel, even with ExpandOnTitleClick off; DotNetBar toggles from the button itself in
            ' that case.
            If e.Y < TitleHeight AndAlso (ExpandOnTitleClick OrElse ExpandButtonVisible) Then Expanded = Not Expanded
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rect As New Rectangle(0, 0, Width, TitleHeight)
            ' Only plain title colours are painted. A colour given just as a ColorSchemePart falls
            ' back to SystemColors.ControlDark here, whereas DotNetBar takes it from the colour
            ' scheme.
            Dim c1 As Color = If(TitleStyle.BackColor1.Color.IsEmpty, SystemColors.ControlDark, TitleStyle.BackColor1.Color)
            Dim c2 As Color = If(TitleStyle.BackColor2.Color.IsEmpty, c1, TitleStyle.BackColor2.Color)
            If rect.Width > 0 Then
                Using b As New LinearGradientBrush(rect, c1, c2, TitleStyle.GradientAngle)
                    e.Graphics.FillRectangle(b, rect)
                End Using
            End If
            TextRenderer.DrawText(e.Graphics, m_TitleText, Font, New Rectangle(TitleStyle.MarginLeft + 4, 0, Width, TitleHeight),
                                  If(TitleStyle.ForeColor.Color.IsEmpty, ForeColor, TitleStyle.ForeColor.Color), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

    ''' <summary>Style of a panel or of its title.</summary>
    Public Class PanelStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As StyleColor = New StyleColor()
        Public ReadOnly Property BackColor2 As StyleColor = New StyleColor()
        Public ReadOnly Property BorderColor As StyleColor = New StyleColor()
        Public ReadOnly Property ForeColor As StyleColor = New StyleColor()
        Public Property BackgroundImagePosition As eBackgroundImagePosition
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public Property MarginLeft As Integer
    End Class

    ''' <summary>A style colour: a colour or a part of the colour scheme.</summary>
    Public Class StyleColor
        Public Property Color As Color
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    Public Class ColorScheme
        Public Property ItemDesignTimeBorder As Color
    End Class

    ''' <summary>Background, border and text style of a box (item panel, group panel).</summary>
    Public Class BoxStyle
        Public Property BackColor As Color
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BackgroundImagePosition As eStyleBackgroundImage
        Public Property BorderColor As Color
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property CornerDiameter As Integer
        Public Property CornerType As eCornerType
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property TextAlignment As eStyleTextAlignment
        Public Property TextColorSchemePart As eColorSchemePart
        Public Property TextLineAlignment As eStyleTextAlignment
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>
    ''' This is a plain Panel: Style, CanvasColor and ColorSchemeStyle are kept but never drawn,
    ''' unlike DotNetBar's GroupPanel, which paints its background and border from them.
    ''' </summary>
    Public Class GroupPanel
        Inherits Panel

        Public ReadOnly Property Style As DevComponents.DotNetBar.BoxStyle = New DevComponents.DotNetBar.BoxStyle()
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As DevComponents.DotNetBar.eDotNetBarStyle
    End Class

End Namespace
