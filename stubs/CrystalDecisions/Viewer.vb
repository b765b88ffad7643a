' Stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms.CrystalReportViewer):
' a read-only text box that shows the report it is given as text.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>
    ''' A text box stands in for the viewer; only a ReportDocument shows here, and a report file
    ''' path shows empty text.
    ''' </summary>
    Public Class CrystalReportViewer
        Inherits TextBox

        Private m_ReportSource As Object

        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            Multiline = True
            [ReadOnly] = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
            WordWrap = False
            Font = New Font(FontFamily.GenericMonospace, 9)
        End Sub

        Public Property ReportSource As Object
            Get
                Return m_ReportSource
            End Get
            Set(value As Object)
                m_ReportSource = value
                Refresh()
            End Set
        End Property

        Public Overrides Sub Refresh()
            Text = If(TypeOf m_ReportSource Is ReportDocument, CType(m_ReportSource, ReportDocument).ToText(), "")
            MyBase.Refresh()
        End Sub
    End Class

End Namespace
