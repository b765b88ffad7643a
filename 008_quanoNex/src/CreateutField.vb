' Collects column names paired with values already written as SQL literals, for a table named
' through TableName. Each SetSQLFields call appends one pair, turning the raw text into a numeric,
' quoted string, date or boolean literal according to its type code. GetSQLFields hands back the
' collected array in the order the pairs were added. The database type given to the constructor
' decides how dates are written.
Imports System.Globalization

Public Class CreateutField

    ''' <summary>
    ''' Holds exactly nCount entries, and stays Nothing until the first successful SetSQLFields
    ''' call.
    ''' </summary>
    Private arrField() As melraNo.innGlobal.utField
    Dim F As New fenmeTia.Formats

    Private m_sTable As String
    Private m_sFields As String
    Private m_sValue As String
    Private m_nDType As String
    Dim sTest As String

    Dim nDBType As Short
    Dim sFormat As String
    ''' <summary>
    ''' Number of entries stored so far; it advances only after a value has been formatted without
    ''' error.
    ''' </summary>
    Dim nCount As Short

    ''' <summary>
    ''' A database type of 0 writes dates as #MM/dd/yyyy#, and 1 writes them as CONVERT(DATETIME,
    ''' 'MM/dd/yyyy', 101). The date format is only checked for being non-blank and is never
    ''' applied.
    ''' </summary>
    Public Sub New(ByVal nDatabasetype As Short, Optional ByVal sDateFormat As String = "")
        nDBType = nDatabasetype
        sFormat = sDateFormat
        nCount = 0
    End Sub

    Public Property TableName() As String
        Get
            Return m_sTable
        End Get
        Set(ByVal Value As String)
            m_sTable = Value
        End Set
    End Property

    Public Sub SetSQLFields(ByVal sField As String, ByVal sValue As String, Optional ByVal nDType As Short = 1)
        Dim sStringFormat As String
        sStringFormat = String.Empty

        Try
            ' Grows the array by one slot per call; a call that fails before nCount advances
            ' has its slot removed again and passes its error on to the caller.
            ReDim Preserve arrField(nCount)
            arrField(nCount).Name = sField
            If sValue Is Nothing Then sValue = "NULL" ' Nothing is written as NULL.

            ' A type code outside 0 to 3 matches no case, so only the name is stored and the entry
            ' still counts.
            Select Case nDType
                Case 0 'nDType = 0: Value is numeric.
                    If sValue.ToString.Length > 0 Then
                        Dim dNumber As Double
                        If sValue.Trim.ToUpper = "NULL" Then
                            arrField(nCount).Value = sValue.Trim.ToUpper
                        ElseIf Double.TryParse(sValue, NumberStyles.Float, CultureInfo.InvariantCulture, dNumber) Then
                            arrField(nCount).Value = sValue.Trim
                        Else
                            Throw New FormatException("Value for field " & sField & " is not numeric.")
                        End If
                    Else
                        arrField(nCount).Value = "0"
                    End If

                Case 1 'nDType = 1: Value is string.
                    ' Any casing of "null" becomes the NULL keyword rather than the quoted text
                    ' 'null'.
                    If sValue.ToUpper = "NULL".ToUpper Then
                        arrField(nCount).Value = sValue.ToUpper
                    Else
                        arrField(nCount).Value = "'" & F.CheckForQuote(sValue.ToString) & "'"
                    End If

                Case 2 'nDType = 2: Value is Date.
                    If Trim(sFormat).Length Then
                        ' This NULL check is case-sensitive, so "null" reaches DateTime.Parse,
                        ' which reads text with the current culture and throws here.
                        If sValue = "NULL" Or sValue.ToString.Length <= 0 Then
                            arrField(nCount).Value = "NULL"
                        Else
                            ' A database type other than 0 or 1 leaves the stored value as an
                            ' empty string.
                            If nDBType = 0 Then
                                sStringFormat = "#" & Format(DateTime.Parse(sValue.ToString), "MM\/dd\/yyyy") & "#"
                            ElseIf nDBType = 1 Then
                                sStringFormat = "CONVERT(DATETIME, '" & Format(DateTime.Parse(sValue.ToString), "MM\/dd\/yyyy") & "', 101)"
                            End If
                            arrField(nCount).Value = sStringFormat
                        End If

                    Else
                        Throw New InvalidOperationException("Date Format not set for adding data in table " & m_sTable)
                    End If

                Case 3 'nDType = 3: Value is Boolean.
                    If sValue.ToString.Length > 0 Then
                        ' A true value becomes -1. Text that CBool cannot read throws to the
                        ' caller.
                        If CBool(sValue) Then
                            arrField(nCount).Value = CStr(-1)
                        Else
                            arrField(nCount).Value = CStr(0)
                        End If
                    Else
                        arrField(nCount).Value = CStr(0)
                    End If

            End Select

            nCount += 1

        Catch ex As Exception
            If nCount > 0 Then
                ReDim Preserve arrField(nCount - 1)
            Else
                ' With no earlier entry the array is dropped entirely, so GetSQLFields returns
                ' Nothing after a failed first call.
                arrField = Nothing
            End If
            Throw
        End Try
    End Sub

    Public Function GetSQLFields() As melraNo.innGlobal.utField()
        ' Returns the stored array itself rather than a copy, or Nothing if no call has succeeded
        ' yet.
        Return arrField
    End Function

End Class
