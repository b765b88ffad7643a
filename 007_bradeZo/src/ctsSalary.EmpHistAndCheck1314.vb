' Schema-upgrade helpers for ctsSalary that bring an existing Access or SQL Server database up to
' the columns the salary code reads. Each Check function looks up a table and column pair in the
' cached column list dtTemp. Only when that pair is missing (or, for Voucher Text, too narrow)
' does it issue an ALTER TABLE through BLLDF.ExecuteSQL, picking Access or SQL Server syntax from
' g_nDatabaseType. dtTemp must already hold TABLE_NAME, COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH
' rows before any of these run, and nothing here updates it after a change. Each function returns
' True only when all its steps finish without an exception; errors are swallowed and turn into
' False.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports mivelor.lib.EsrColDefinition
Imports vallaTro

Partial Public Class ctsSalary


    ''' <summary>
    ''' Data cleanup rather than a column change, and it acts only on Access. On SQL Server nothing
    ''' runs and the result is True. False comes back only when the update throws.
    ''' </summary>
    Private Function CheckEmpHistDateEnd() As Boolean
        Try
            If g_nDatabaseType = DB_MSACCESS Then
                Dim SQLstring As String
                ' #00:00:00# is an Access date literal for a zero date-time value. Rows holding
                ' exactly that value get Date End cleared to NULL, and all other rows are left
                ' untouched.
                SQLstring = "UPDATE [Employment History] SET [Employment History].[Date End] = NULL WHERE [Employment History].[Date End] = #00:00:00#; "
                Call BLLDF.ExecuteSQL(1, SQLstring)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function CheckDA() As Boolean
        Dim FieldFound As Boolean
        Dim SQLQuery As String
        Dim XSQLQuery As String
        Dim arrFilter As DataRow()
        Dim strTable As String
        Dim strField As String

        Try
            ' Setting the result to False first means any exception below, which the empty Catch
            ' swallows, leaves the function returning False.
            CheckDA = False
            XSQLQuery = "CheckDA"

            strTable = "Salary Types"

            strField = "DA"
            ' An empty match means the column does not exist yet, so the ALTER runs only for a
            ' missing column and a second call against the same dtTemp contents would try again.
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    ' Access gets a nullable column with default 0. SQL Server gets NOT NULL
                    ' DEFAULT 0, and SQL Server fills existing rows with 0 when it adds a NOT NULL
                    ' column that has a default.
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)
            End If


            CheckDA = True
        Catch ex As Exception
        End Try

    End Function

    Private Function Check1314() As Boolean

        Dim FieldFound As Boolean
        Dim SQLQuery As String
        Dim XSQLQuery As String
        Dim arrFilter As DataRow()
        Dim strTable As String
        Dim strField As String

        Try
            ' Same check-then-add pattern as CheckDA, repeated for four bit columns on Salary
            ' Types. If one ALTER throws, the later columns are skipped and the function returns
            ' False, while columns already added stay in place.
            Check1314 = False
            XSQLQuery = "Check1314"

            strTable = "Salary Types"

            strField = "13MonthSal"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)
            End If



            ' Each field is checked on its own, so a database that already has 13MonthSal but
            ' lacks 14MonthSal gets only the missing one added.
            strField = "14MonthSal"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)

            End If

            strField = "13SalPeriod"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)

            End If

            strField = "14SalPeriod"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)
            End If
            Check1314 = True
        Catch ex As Exception
        End Try

    End Function

    Private Function CheckEmp1314() As Boolean

        Dim FieldFound As Boolean
        Dim SQLQuery As String
        Dim XSQLQuery As String
        Dim arrFilter As DataRow()
        Dim strTable As String
        Dim strField As String
        Dim CM As Integer

        Try
            ' Adds four bit flags and one long-text column to Employee, then checks the width of a
            ' column in Booked Payments. A failure at any step stops the rest.
            CheckEmp1314 = False
            XSQLQuery = "CheckEmp1314"

            strTable = "Employee"

            strField = "Emp13Month"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)

            End If

            strField = "Emp14Month"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)

            End If

            strField = "EmpAHVPerM"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)

            End If

            strField = "EmpAHVPerM_IPM"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] BIT DEFAULT 0 NULL;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [bit] NOT NULL DEFAULT 0;"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)

            End If

            strField = "EmpMemo1"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            FieldFound = arrFilter.Length > 0
            If Not FieldFound Then
                If g_nDatabaseType = DB_MSACCESS Then
                    ' MEMO in Access and ntext in SQL Server are long-text types. Unlike the bit
                    ' columns above, EmpMemo1 is added nullable with no default.
                    SQLQuery = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strField & "] MEMO;"
                Else
                    SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ADD [" & strField & "] [ntext];"
                End If
                Call BLLDF.ExecuteSQL(1, SQLQuery)
            End If


            ' Here the column is expected to exist already and only its width is checked. If
            ' Voucher Text is not in dtTemp, nothing is changed.
            strTable = "Booked Payments"
            strField = "Voucher Text"
            arrFilter = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strField & "'")
            If arrFilter.Length > 0 Then
                ' Widening only, never shrinking. A stored length of 50 gives CM = 50, which is
                ' below 100, so the column is altered to 100. A length of 100 or 255 is left
                ' alone. A DBNull length makes CInt throw, and the function returns False.
                CM = CInt(arrFilter(0)("CHARACTER_MAXIMUM_LENGTH"))
                If CM < 100 Then
                    If g_nDatabaseType = DB_MSACCESS Then
                        ' ALTER COLUMN restates the whole type, so the column keeps its text type
                        ' and only its length grows to 100.
                        SQLQuery = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strField & "] TEXT (100);"
                    Else
                        SQLQuery = "ALTER TABLE [dbo].[" & strTable & "] ALTER COLUMN [" & strField & "] [nvarchar] (100);"
                    End If
                    Call BLLDF.ExecuteSQL(1, SQLQuery)
                End If
            End If

            CheckEmp1314 = True
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Plain value type holding an integer Report with Name and Filename strings. Because it is a
    ''' Structure, assigning it copies all three fields rather than sharing one instance.
    ''' </summary>
    Public Structure utRepNames
        Public Report As Integer
        Public Name As String
        Public Filename As String
    End Structure

End Class
