' Stand-in for List & Label 17 (combit.ListLabel17), a report renderer and designer. It keeps
' the variables and fields the program defines; each LlPrint takes them as one record, and the
' preview (and the designer call) shows them as text in a plain window.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms

Namespace combit.ListLabel17

    Public Class ListLabel
        Implements IDisposable

        Public ReadOnly Property Core As ListLabelCore = New ListLabelCore()

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ListLabelCore
        Private ReadOnly m_Variables As New Dictionary(Of String, String)
        Private ReadOnly m_Fields As New Dictionary(Of String, String)
        Private ReadOnly m_Records As New StringBuilder()
        Private m_Project As String = ""

        ''' <summary>
        ''' Options are ignored in this stub, as are the two setters that follow; List &amp; Label
        ''' applies them to the job.
        ''' </summary>
        Public Sub LlSetOption(ByVal whatOption As LlOption, ByVal value As Integer)
        End Sub

        Public Sub LlSetOptionString(ByVal whatOption As LlOptionString, ByVal value As String)
        End Sub

        Public Sub LlPrintSetOption(ByVal whatOption As LlPrintOption, ByVal value As Integer)
        End Sub

        Public Function LlDefineVariableExt(ByVal name As String, ByVal contents As String, ByVal fieldType As LlFieldType) As Integer
            m_Variables(name) = contents
            Return 0
        End Function

        Public Function LlDefineField(ByVal name As String, ByVal contents As String) As Integer
            m_Fields(name) = contents
            Return 0
        End Function

        Public Function LlPrintWithBoxStart(ByVal project As LlProject, ByVal projectFile As String, ByVal mode As LlPrintMode, ByVal boxType As LlBoxType, ByVal parentHandle As IntPtr, ByVal title As String) As Integer
            m_Project = projectFile
            m_Records.Clear()
            Return 0
        End Function

        ''' <summary>Takes the variables and fields defined now as one record of the job.</summary>
        Public Function LlPrint() As Integer
            m_Records.AppendLine(Defined())
            Return 0
        End Function

        Public Sub LlPrintSetBoxText(ByVal text As String, ByVal percent As Integer)
        End Sub

        ''' <summary>
        ''' No dialog is shown and 0 comes back as if the user confirmed, while List &amp; Label
        ''' shows its print options dialog, where the user can change settings or cancel.
        ''' </summary>
        Public Function LlPrintOptionsDialog(ByVal parentHandle As IntPtr, ByVal text As String) As Integer
            Return 0
        End Function

        Public Function LlPrintEnd(ByVal pages As Integer) As Integer
            Return 0
        End Function

        Public Sub LlPreviewSetTempPath(ByVal path As String)
        End Sub

        ''' <summary>
        ''' The preview here is a text window of the collected records, not List &amp; Label's
        ''' rendered pages of the project.
        ''' </summary>
        Public Function LlPreviewDisplay(ByVal projectFile As String, ByVal tempPath As String, ByVal parentHandle As IntPtr) As Integer
            ShowText(projectFile, m_Records.ToString())
            Return 0
        End Function

        Public Sub LlPreviewDeleteFiles(ByVal projectFile As String, ByVal tempPath As String)
        End Sub

        ''' <summary>The designer: shows the variables and fields the layout can use.</summary>
        Public Function LlDefineLayout(ByVal parentHandle As IntPtr, ByVal title As String, ByVal project As LlProject, ByVal projectFile As String) As Integer
            ShowText(title & " - " & projectFile, Defined())
            Return 0
        End Function

        Public Function LlSelectFileDlgTitleEx(ByVal parentHandle As IntPtr, ByVal title As String, ByVal project As LlProject, ByRef path As String) As Integer
            Using dlg As New OpenFileDialog()
                dlg.Title = title
                If dlg.ShowDialog() <> DialogResult.OK Then Return -1
                path = dlg.FileName
            End Using
            Return 0
        End Function

        Private Function Defined() As String
            Dim sb As New StringBuilder()
            For Each kv As KeyValuePair(Of String, String) In m_Variables
                sb.AppendLine(kv.Key & " = " & kv.Value)
            Next
            For Each kv As KeyValuePair(Of String, String) In m_Fields
                sb.AppendLine(kv.Key & " = " & kv.Value)
            Next
            Return sb.ToString()
        End Function

        Private Sub ShowText(ByVal title As String, ByVal text As String)
            Using frm As New Form()
                frm.Text = title
                frm.Size = New Size(700, 500)
                frm.Controls.Add(New TextBox() With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill,
                                                     .Font = New Font(FontFamily.GenericMonospace, 9), .Text = "Project: " & m_Project & vbCrLf & text})
                frm.ShowDialog()
            End Using
        End Sub
    End Class

    Public Enum LlOption
        NewExpressions
        SortVariables
        SupportPageBreak
        IncrementalPreview
        LL_OPTION_DESIGNERMODE
        LL_OPTION_DESIGNERCONFIRMONCLOSE
        LL_OPTION_MAXIMIZEDWINDOW
        LL_OPTION_FULLDESIGNERFUNCTIONALITY
        LL_OPTION_SUPPRESSEMPTYPAGES
        LL_OPTION_FIXOBJECTNAMES
        LL_OPTION_NODEVMODE_COPIES
        LL_OPTION_MULTIPLE_ROWS_HORZ
    End Enum

    Public Enum LlOptionString
        LicensingInfo
        LL_OPTSTR_LANGUAGE_FILE_DRIVER
    End Enum

    Public Enum LlProject
        Label
        Card
        LL_PROJECT_LIST
        LL_PROJECT_LABEL = Label
        LL_PROJECT_CARD = Card
    End Enum

    Public Enum LlPrintMode
        Normal
        Preview
        Export
    End Enum

    Public Enum LlPrintOption
        Copies
        StartPage
    End Enum

    Public Enum LlBoxType
        NormalMeter
    End Enum

    Public Enum LlFieldType
        Text
    End Enum

End Namespace
