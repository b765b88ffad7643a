' Holds the shared state of the frmRecording form: table and view names kept as strings, DataViews
' created once per form instance, Boolean flags and a few working strings and a date that the
' form's other code reads and sets. The constructor builds the designer controls, and the Dispose
' override releases the designer component container before handing off to the base form.
Imports Microsoft.Office.Interop
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Convert
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    Private sBLMSK As String = "  /  /"

    ''' <summary>
    ''' Table and view names are kept as plain strings, so a change here alters what every use of
    ''' the field refers to.
    ''' </summary>
    Private m_sTable As String = "MLG005T"

    Private dv_sTable As String = "Chart of Accounts"
    Private m_sTable1 As String = "RecurBooking"
    Private m_sTable2 As String = "BookingTempSingle"
    Private m_sTable3 As String = "MLG005"

    ''' <summary>
    ''' These DataViews are created when the form is constructed, so they are never Nothing once the
    ''' form exists.
    ''' </summary>
    Private dvShow As New DataView
    Private dvShowUpdate As New DataView

    Private dvTempForm As New DataView



#Region "members"
    Private m_dvMore As New DataView


    Private SB_dvShowUpdate As New DataView

    Private bAddButton As Boolean = False
    ''' <summary>
    ''' Starts at -1, a value no zero-based row position can take.
    ''' </summary>
    Private nIndex1 As Integer = -1
    Private bRecurBook As Boolean = False
    Private bFlagLKP As Boolean = False
    Private bFlagBusy As Boolean = False
    Private bFlagCbo6 As Boolean = False
    Private bTABvoucher As Boolean = False
    Private bTranscientFLag As Boolean = False
    Private sCCView As String = String.Empty
    Private sCOView As String = String.Empty
    Private sEnteredByChange As String = String.Empty
    Private bCopyAndExhange As Boolean = False
    Private bShowVATCode As Boolean = False
    ''' <summary>
    ''' New DateTime equals DateTime.MinValue, not the current date.
    ''' </summary>
    Private dDateTemp As DateTime = New DateTime

#End Region

    ''' <summary>
    ''' Field initializers run before this body, so the DataViews already exist when
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if disposing the components
        ' throws.
        Try
            ' Components are released only on an explicit Dispose call, and only when the designer
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
