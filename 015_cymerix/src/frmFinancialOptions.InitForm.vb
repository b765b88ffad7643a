Imports Microsoft.VisualBasic.PowerPacks
Imports System.Management
Imports System.Drawing
Imports System.IO.File
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Newtonsoft
Imports Newtonsoft.Json.JsonConvert

Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 


    Private Sub InitForm(Optional ByVal bReapplyFlag As Object = True)
        ' Errors never escape this routine: a failing statement, or an error raised inside
        ' DisplayOptions, resumes at the next line here. The rest of DisplayOptions is then
        ' skipped, but the unlock below still runs.
        On Error Resume Next

        Dim bReapplyBool As Boolean

        ' A Nothing argument leaves bReapplyBool at False, and leaving the argument out gives
        ' True. A value CBool cannot convert, such as "Yes", also leaves False because the cast
        ' error is skipped; 0 gives False and any other number True.
        If Not IsNothing(bReapplyFlag) Then
            bReapplyBool = CBool(bReapplyFlag)
        End If

        Dim lngHwnd As Integer = Me.Handle.ToInt32()
        Dim res As Short = LockWindowUpdate(lngHwnd)

        ' Options are redrawn between the two LockWindowUpdate calls so the controls are not
        ' repainted one by one.
        DisplayOptions()

        ' Passing 0 releases the window update lock.
        res = LockWindowUpdate(0)


    End Sub


End Class
