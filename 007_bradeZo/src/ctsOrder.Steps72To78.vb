' Checks 72 to 78 bring the order tables (MLO002, MLO002A, MLO003, MLO003A) and the MLC001 table
' up to a required column layout. Each check first reads the cached schema rows in dtColumn,
' filtering on TABLE_NAME and COLUMN_NAME. When a column is too short or missing, it builds ALTER
' TABLE text and passes it to BLLDF.ExecuteSQL(1, ...). g_nDatabaseType picks the SQL dialect:
' type 0 uses TEXT(n) and ADD COLUMN, while the other branch uses nvarchar and dbo-qualified
' names. The checks share no state apart from dtColumn, g_nDatabaseType and BLLDF, and none
' depends on another having run first.
Imports vallaTro
Imports System.Data.SqlClient
Imports fennoNex.clsDataAccess
Imports quanoNex.InfoMessage
Imports System.Data

Partial Public Class ctsOrder

    ''' <summary>
    ''' Widens Orhvatcat, Orhvatcat1 and Orhvatcat2 in MLO002A to 4 characters. Only the reported
    ''' length of Orhvatcat decides whether all three are altered.
    ''' </summary>
    Private Function Check72() As Boolean
        Dim bNotCheck As Boolean
        Dim nLength As Integer = 0
        Dim drLength() As DataRow
        Dim sIndex As String
        Dim sAction As String
        Dim sFieldName As String = String.Empty
        Dim sTable As String
        Dim sSQL As String
        ' Statements run one by one. A failure stops the remaining ones, but earlier changes stay
        ' applied. True is returned only when every statement completes. Any exception is traced
        ' in the Catch with the field name, and the function then returns its default, False.
        Try
            sIndex = "72"
            sTable = "MLO002A"
            ' Only the first matching schema row is read. If no row matches, nLength keeps its
            ' initial 0.
            drLength = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhvatcat'")
            If drLength.Length > 0 Then
                ' CInt throws when CHARACTER_MAXIMUM_LENGTH is DBNull. The Catch then traces the
                ' error with no field name yet set, and the method returns False.
                nLength = CInt(drLength(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Any length other than 4 triggers the change. A length of 1 gives True and three
            ' ALTERs run; a length of 4 gives False and the method returns True having done
            ' nothing; a missing row gives 0, which counts as a mismatch, so the ALTERs are still
            ' issued.
            bNotCheck = Not (nLength = 4)
            If bNotCheck Then
                'change Length 1 to 4

                sAction = "Modify Field"
                'Field 1
                sFieldName = "Orhvatcat"
                If g_nDatabaseType = 0 Then
                    ' Only type 0 gets the TEXT(4) form. Every other value of g_nDatabaseType
                    ' falls to the nvarchar(4) branch.
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                'Field 2
                sFieldName = "Orhvatcat1"
                ' Orhvatcat1 and Orhvatcat2 have no length lookup of their own. They are altered
                ' only under the gate set by Orhvatcat.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                'Field 3
                sFieldName = "Orhvatcat2"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            Return True
        Catch ex As Exception
            ' sFieldName holds the field whose statement was being run, so the trace shows where
            ' the sequence stopped. For example, a failure on the second ALTER logs "Check72
            ' MLO002A.Orhvatcat1: " followed by the exception text.
            System.Diagnostics.Trace.TraceError("Check72 MLO002A." & sFieldName & ": " & ex.ToString())
        End Try

    End Function
    ''' <summary>
    ''' Applies the same width-4 rule to the single column Ordvatcat in MLO003. Unlike Check72, its
    ''' Catch records nothing, so any failure returns False silently.
    ''' </summary>
    Private Function Check73() As Boolean
        Dim bNotCheck As Boolean
        Dim nLength As Integer = 0
        Dim drLength() As DataRow
        Dim sIndex As String
        Dim sAction As String
        Dim sFieldName As String = String.Empty
        Dim sTable As String
        Dim sSQL As String
        Try
            sIndex = "73"
            sTable = "MLO003"
            drLength = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordvatcat'")
            If drLength.Length > 0 Then
                nLength = CInt(drLength(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            End If

            ' Example: if the schema lists Ordvatcat with length 1, the result is True and one
            ' ALTER runs. If the column is absent, the 0 default also gives True.
            bNotCheck = Not (nLength = 4)
            If bNotCheck Then
                'change Length 1 to 4

                sAction = "Modify Field"

                'Field 1
                sFieldName = "Ordvatcat"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Reached only after the lookup and any ALTER complete. An exception skips this line,
            ' and the function ends with its default, False.
            Return True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Applies the width-4 rule to Ordvatcat in MLO003A. This gate is independent of Check73, so
    ''' each table is judged by its own schema row.
    ''' </summary>
    Private Function Check74() As Boolean
        Dim bNotCheck As Boolean
        Dim nLength As Integer = 0
        Dim drLength() As DataRow
        Dim sIndex As String
        Dim sAction As String
        Dim sFieldName As String = String.Empty
        Dim sTable As String
        Dim sSQL As String
        Try
            sIndex = "74"
            sTable = "MLO003A"
            ' The filter names MLO003A explicitly, so a correct length on MLO003 does not suppress
            ' this change.
            drLength = dtColumn.Select("TABLE_NAME = 'MLO003A' AND COLUMN_NAME = 'Ordvatcat'")
            If drLength.Length > 0 Then
                nLength = CInt(drLength(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            End If

            bNotCheck = Not (nLength = 4)
            If bNotCheck Then
                'change Length 1 to 4

                sAction = "Modify Field"

                'Field 1
                sFieldName = "Ordvatcat"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Applies the width-4 rule to Cusvatcat in MLC001, with the same silent Catch as Check73 and
    ''' Check74.
    ''' </summary>
    Private Function Check75() As Boolean
        Dim bNotCheck As Boolean
        Dim nLength As Integer = 0
        Dim drLength() As DataRow
        Dim sIndex As String
        Dim sAction As String
        Dim sFieldName As String = String.Empty
        Dim sTable As String
        Dim sSQL As String
        Try
            sIndex = "75"
            sTable = "MLC001"
            drLength = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusvatcat'")
            If drLength.Length > 0 Then
                nLength = CInt(drLength(0).Item("CHARACTER_MAXIMUM_LENGTH"))

            End If

            ' As in the other length checks, a length of 4 means no work is done and True is
            ' returned.
            bNotCheck = Not (nLength = 4)
            If bNotCheck Then
                'change Length 1 to 4

                sAction = "Modify Field"

                'Field 1
                sFieldName = "Cusvatcat"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] TEXT(4);"
                Else
                    sSQL = "ALTER TABLE [" & sTable & "] ALTER COLUMN [" & sFieldName & "] [nvarchar](4);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            Return True
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Adds the bit column Ordusetext to MLO003 and MLO003A. This happens only when MLO003 appears
    ''' in the schema rows but has no Ordusetext entry.
    ''' </summary>
    Private Function Check76() As Boolean
        Dim bNoField As Boolean
        Dim drLength() As DataRow
        Dim dvData As DataView
        Dim sIndex As String = String.Empty
        Dim sAction As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = ""
        dvData = Nothing
        Try
            sIndex = "76"
            ' The first Select checks that dtColumn has any row for MLO003. If it has none,
            ' nothing is altered and the method still returns True.
            drLength = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drLength.Length > 0 Then
                drLength = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordusetext'")

                ' Only MLO003 is inspected for Ordusetext. MLO003A receives the same ADD without
                ' its own presence check.
                bNoField = drLength.Length <= 0
                If bNoField Then
                    'add field

                    sTable = "MLO003"
                    sFieldName = "Ordusetext"
                    If g_nDatabaseType = 0 Then
                        ' Only types 0 and 1 build a statement here, unlike the Else of Checks 72
                        ' to 75. The type-1 form is NOT NULL DEFAULT 0, so existing rows are
                        ' filled with 0, while the type-0 form leaves the column nullable with a
                        ' default of 0.
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' sTable is switched before the second ADD so that a failure here is
                    ' attributed to MLO003A.
                    sTable = "MLO003A"
                    sFieldName = "Ordusetext"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            ' True means every ADD completed, or that no change was needed. The empty Catch gives
            ' False with no trace.
            Return True
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds eight 10-character text columns (OrhCC1 to OrhCC4 and OrhCO1 to OrhCO4) to MLO002, then
    ''' the same eight to MLO002A, for sixteen statements in all.
    ''' </summary>
    Private Function Check77() As Boolean
        Dim bNoField As Boolean
        Dim drLength() As DataRow
        Dim dvData As DataView
        Dim sIndex As String = String.Empty
        Dim sAction As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = ""
        dvData = Nothing
        Try
            sIndex = "77"
            ' If MLO002 has no schema rows, the method returns True without altering anything.
            drLength = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If drLength.Length > 0 Then
                drLength = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhCC1'")

                ' The whole batch depends on OrhCC1 being absent from MLO002. Once that column
                ' exists, this method adds nothing, whatever the state of the other fifteen
                ' columns.
                bNoField = drLength.Length <= 0
                If bNoField Then
                    'add field
                    'FIELD 1
                    sTable = "MLO002"
                    sFieldName = "OrhCC1"
                    If g_nDatabaseType = 0 Then
                        ' The type-0 form uses ADD COLUMN with TEXT(10), and the type-1 form uses
                        ' dbo-qualified NVARCHAR(10). Neither sets NOT NULL or a default, so
                        ' existing rows get nulls.
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 2
                    sFieldName = "OrhCC2"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 3
                    sFieldName = "OrhCC3"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 4
                    sFieldName = "OrhCC4"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 5
                    sFieldName = "OrhCO1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 6
                    sFieldName = "OrhCO2"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 7
                    sFieldName = "OrhCO3"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 8
                    sFieldName = "OrhCO4"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 9
                    sTable = "MLO002A"
                    sFieldName = "OrhCC1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 10
                    sFieldName = "OrhCC2"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 11
                    sFieldName = "OrhCC3"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 12
                    sFieldName = "OrhCC4"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 13
                    sFieldName = "OrhCO1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 14
                    sFieldName = "OrhCO2"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 15
                    sFieldName = "OrhCO3"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 16
                    sFieldName = "OrhCO4"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            Return True
        Catch ex As Exception
            ' Built from sIndex, sTable and sFieldName as they stood when the exception was
            ' thrown. For example, a failure on FIELD 10 logs "Check77 MLO002A.OrhCC2: " followed
            ' by the exception text.
            System.Diagnostics.Trace.TraceError("Check" & sIndex & " " & sTable & "." & sFieldName & ": " & ex.ToString())
        End Try

    End Function
    ''' <summary>
    ''' Adds OrdCC1 and OrdCO1 as 10-character text columns to MLO003 and then MLO003A. This is the
    ''' line-level counterpart of Check77.
    ''' </summary>
    Private Function Check78() As Boolean
        Dim bNoField As Boolean
        Dim drLength() As DataRow
        Dim dvData As DataView
        Dim sIndex As String = String.Empty
        Dim sAction As String = String.Empty
        Dim sFieldName As String = String.Empty
        Dim sTable As String = String.Empty
        Dim sSQL As String = ""
        dvData = Nothing
        Try
            sIndex = "78"
            ' If MLO003 has no schema rows at all, the method returns True without altering
            ' anything.
            drLength = dtColumn.Select("TABLE_NAME = 'MLO003'")
            If drLength.Length > 0 Then
                drLength = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdCC1'")

                ' Only OrdCC1 on MLO003 is tested. Its absence triggers all four ADDs, including
                ' OrdCO1 and both columns on MLO003A.
                bNoField = drLength.Length <= 0
                If bNoField Then
                    'add field
                    'FIELD 1
                    sTable = "MLO003"
                    sFieldName = "OrdCC1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 2
                    sFieldName = "OrdCO1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 3
                    sTable = "MLO003A"
                    sFieldName = "OrdCC1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    'FIELD 4
                    sFieldName = "OrdCO1"
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldName & "] TEXT(10);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQL = "ALTER TABLE dbo.[" & sTable & "] ADD [" & sFieldName & "] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If
            End If

            ' True means all four ADDs completed, or that OrdCC1 was already present. Failures
            ' fall into the empty Catch and return False.
            Return True
        Catch ex As Exception

        End Try

    End Function
End Class
