Option Strict Off
Option Explicit On

Imports System.Globalization

''' <summary>
''' Regional settings of the current culture, and the default names of the INI and LIC files.
''' </summary>
Public Class InitVars

    Public Function GetDecimalChar() As String
        Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Function

    Public Function GetThousandChar() As String
        Return CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
    End Function

    Public Function GetDateChar() As String
        Return CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
    End Function

    ''' <summary>
    ''' The short date pattern, for example "dd.MM.yyyy".
    ''' </summary>
    Public Function GetDateFormat() As String
        Return CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
    End Function

    Public Function GetDecimalDigits() As Integer
        Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalDigits
    End Function

    ''' <summary>
    ''' The year part of the short date pattern: "yyyy", or "yy" for a two-digit year.
    ''' </summary>
    Public Function GetYearInfo() As String
        If GetDateFormat().Contains("yyyy") Then Return "yyyy"
        Return "yy"
    End Function

    ''' <summary>
    ''' The INI in the Windows folder (environment variable winDir).
    ''' </summary>
    Public Function GetProfileName() As String
        Return Environment.GetEnvironmentVariable("winDir") & "\INNTACT.INI"
    End Function

    ''' <summary>
    ''' The LIC file in the application folder.
    ''' </summary>
    Public Function GetLicName() As String
        Return AppDomain.CurrentDomain.BaseDirectory & "INNTACT.LIC"
    End Function

End Class
