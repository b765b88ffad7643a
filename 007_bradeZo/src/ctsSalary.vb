' Adds missing columns to an existing database by testing hard-coded table and column pairs
' against a caller-supplied column list and, for each absent pair, sending an ALTER TABLE
' statement through BLLDF. Callers set dtColumn (rows with TABLE_NAME and COLUMN_NAME), OldVersion
' and CurVersion before running any check. RunTableStructureSQL runs a fixed series of T-SQL-only
' checks. RunTableStructureAlways runs five checks with no version test, and RunTableStructure
' runs one check chosen by name, only when the old version is lower, with GetStructureName
' supplying those names by index. The checks in this file catch and discard exceptions, so a
' failure shows only as a False return.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Imports melraNo.innGlobal
Imports calsaVel.MSGGlobal
Imports ixleNia.Variables
Imports fenmeTia.Functions


Partial Public Class ctsSalary
    ''' <summary>
    ''' Executes every ALTER TABLE statement in this class, always with 1 as its first argument; it
    ''' is set only through the constructor.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private g_DatafunctionsDB As quanoNex.DataFunctionsDB = Nothing
    Private g_Datafunctions As quanoNex.DataFunctions = Nothing
    Private innCompanyConString As New fennoNex.DbCompanyHelperDA
    Private innTemporaryConString As New fennoNex.DbTempHelperDA

    ''' <summary>
    ''' Chooses the DDL dialect in the CheckTblStruc methods: 0 takes the ADD COLUMN ... TEXT(n)
    ''' form, and any other value takes the bracketed [nvarchar]/[int]/[bit] form.
    ''' </summary>
    Private g_nDatabaseType As Short
    Private OLEDBConn1 As OleDb.OleDbConnection
    Private SchemaTable As DataTable
    ''' <summary>
    ''' Snapshot of existing columns that every check filters. Nothing here adds rows to it after an
    ''' ALTER, so within one run it keeps describing the schema as it was when dtColumn was set.
    ''' </summary>
    Private dtTemp As DataTable
    ''' <summary>
    ''' Public and assigned through lCompanyNr; none of the checks in this file read it.
    ''' </summary>
    Public lCompanyNr1 As Integer
    Private arrField() As melraNo.innGlobal.utField, arrWhere() As melraNo.innGlobal.utField
    Private CurVer1, OldVer1 As String

    Public WriteOnly Property dtIndex() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before any check runs. If it is not, dtTemp.Select raises
    ''' NullReferenceException, which each check swallows, so the check returns False without
    ''' altering anything.
    ''' </summary>
    Public WriteOnly Property dtColumn() As DataTable
        Set(ByVal Value As DataTable)
            dtTemp = Value
        End Set
    End Property

    ''' <summary>
    ''' OldVersion and CurVersion feed the version test in RunTableStructure; RunTableStructureSQL
    ''' and RunTableStructureAlways ignore them.
    ''' </summary>
    Public WriteOnly Property OldVersion() As String
        Set(ByVal Value As String)
            OldVer1 = Value
        End Set
    End Property

    Public WriteOnly Property CurVersion() As String
        Set(ByVal Value As String)
            CurVer1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared As Object, but with Option Strict Off the value is converted to Integer on
    ''' assignment, so a non-numeric value raises InvalidCastException in the setter.
    ''' </summary>
    Public WriteOnly Property lCompanyNr() As Object
        Set(ByVal Value As Object)
            lCompanyNr1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the database type and the three helper objects. Only BLLDF is used by the methods
    ''' here, and a Nothing blldf1 surfaces only when a column is missing and ExecuteSQL is called.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, _
                   ByVal blldf1 As vallaTro.DatabaseFunctionBL, _
                   ByVal g_DatafunctionsDB1 As quanoNex.DataFunctionsDB, _
                   ByVal g_Datafunctions1 As quanoNex.DataFunctions)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
        g_DatafunctionsDB = g_DatafunctionsDB1
        g_Datafunctions = g_Datafunctions1

    End Sub

    ''' <summary>
    ''' Runs the T-SQL-only checks plus Employee1 and the two holiday checks, with no version test.
    ''' Each bRet is overwritten and never read, so one failed check does not stop the ones after
    ''' it.
    ''' </summary>
    Public Sub RunTableStructureSQL()
        Try
            Dim bRet As Boolean

            ' Each check catches its own exceptions, so the outer Catch only sees errors raised
            ' outside those calls.
            bRet = CheckSalaryTypes()
            bRet = CheckTrnxDetails()
            bRet = CheckAnnualTable()
            bRet = CheckEmployeeTable()
            ' Employee1 and the two holiday checks also appear in GetStructureName, so the same
            ' work can be reached again through RunTableStructure.
            bRet = Employee1()
            bRet = CheckTblStruc_HolidayD()
            bRet = CheckTblStruc_Holiday_Det()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses only dbo-qualified T-SQL, so it has no branch for g_nDatabaseType 0.
    ''' </summary>
    Private Function CheckEmployeeTable() As Boolean
        Try
            Dim strSQL As String
            Dim bFound As Boolean
            Dim lRetVal As Integer
            Dim foundRows() As Data.DataRow

            foundRows = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpAHVNumNew'")
            ' bFound is True when no row matched, i.e. when the column is absent. For example, one
            ' row with TABLE_NAME 'Employee' and COLUMN_NAME 'EmpAHVNumNew' gives Length 1, bFound
            ' False, and no ALTER.
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.Employee ADD EmpAHVNumNew VARCHAR(16)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Only Canton is tested. The five columns after it are added in the same branch and
            ' are never checked on their own, so they are added only on a run where Canton is
            ' missing.
            foundRows = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'Canton'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.Employee ADD Canton VARCHAR(2)"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE dbo.Employee ADD [Tariff Group] VARCHAR(1)"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE dbo.Employee ADD [Tariff Group2] VARCHAR(1)"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE dbo.Employee ADD [Tariff Group3] VARCHAR(1)"
                BLLDF.ExecuteSQL(1, strSQL)
                ' If any of these ALTERs raises an exception, the remaining ones are skipped and
                ' the function returns False.
                strSQL = "ALTER TABLE dbo.Employee ADD [Children] Integer"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE dbo.Employee ADD [Church Tax] VARCHAR(1)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Reached only when no statement raised an exception; otherwise the return value stays
            ' at its default of False.
            CheckEmployeeTable = True

        Catch ex As Exception
        End Try
    End Function

    Private Function CheckAnnualTable() As Boolean
        Try
            Dim strSQL As String
            Dim bFound As Boolean
            Dim foundRows() As Data.DataRow
            Dim lRetVal As Integer


            ' The table name contains a space, so the filter compares against the literal 'Annual
            ' Table' and the ALTER brackets it.
            foundRows = dtTemp.Select("TABLE_NAME = 'Annual Table' AND COLUMN_NAME = 'Grouping'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                strSQL = "ALTER TABLE dbo.[Annual Table] ADD Grouping INTEGER"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            CheckAnnualTable = True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds the same Remarks VARCHAR(50) column to three tables, each tested independently, so any
    ''' subset that lacks it is filled in.
    ''' </summary>
    Private Function CheckTrnxDetails() As Boolean

        Try
            Dim strSQL As String
            Dim strTable As String

            Dim bFound As Boolean
            Dim lRetVal As Integer
            Dim foundRows() As Data.DataRow

            foundRows = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'Remarks'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[Transaction Details] ADD Remarks VARCHAR(50)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            foundRows = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'Remarks'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[H Transaction Details] ADD Remarks VARCHAR(50)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' The name is kept in strTable so the filter and the bracketed ALTER use one spelling.
            strTable = "H Transaction Details DeletedPeriod"
            foundRows = dtTemp.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = 'Remarks'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[" & strTable & "] ADD Remarks VARCHAR(50)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            CheckTrnxDetails = True

        Catch ex As Exception
        End Try


    End Function

    ''' <summary>
    ''' Five independent column tests on Salary Types, each adding its column only when absent. An
    ''' exception in any ALTER skips the tests after it.
    ''' </summary>
    Private Function CheckSalaryTypes() As Boolean
        Try
            Dim strSQL As String
            Dim bFound As Boolean
            Dim foundRows() As Data.DataRow
            Dim lRetVal As Integer
            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'SalaryBasePercent'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[Salary Types] ADD SalaryBasePercent FLOAT null"
                BLLDF.ExecuteSQL(1, strSQL)
            End If


            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'SalaryBaseAmount'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[Salary Types] ADD SalaryBaseAmount FLOAT null"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'VAT allowed'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                ' The column must exist before the DEFAULT constraint can name it, so the two
                ' statements run in this order. In SQL Server, a default added after the column
                ' does not fill rows that already exist, so those keep NULL.
                strSQL = "ALTER TABLE dbo.[Salary Types] ADD [VAT allowed] bit null"
                BLLDF.ExecuteSQL(1, strSQL)
                strSQL = "ALTER TABLE dbo.[Salary Types] ADD CONSTRAINT [DF_SalaryTypes_VAT allowed] DEFAULT (0) FOR [VAT allowed]"
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Remarks'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[Salary Types] ADD Remarks VARCHAR(50)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Tax_ID'")
            bFound = (foundRows.Length <= 0)
            If bFound Then
                strSQL = "ALTER TABLE dbo.[Salary Types] ADD Tax_ID VARCHAR(6)"
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            CheckSalaryTypes = True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Maps nIndex 0 through 58 to the names RunTableStructure accepts; any other index returns the
    ''' initial "". The order is not numeric: index 2 gives "CheckTblStruc12" and index 3 gives
    ''' "CheckTblStruc2".
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Integer) As String
        GetStructureName = ""
        Try
            ' The names CheckTblStruc1, 10, 14, 18 and 24 never appear here; those are the five
            ' checks RunTableStructureAlways runs with no version test.
            Select Case nIndex
                Case 0
                    GetStructureName = "CheckTblStruc5"
                Case 1
                    GetStructureName = "CheckTblStruc6"
                Case 2
                    GetStructureName = "CheckTblStruc12"
                Case 3
                    GetStructureName = "CheckTblStruc2"
                Case 4
                    GetStructureName = "CheckTblStruc3"
                Case 5
                    GetStructureName = "CheckTblStruc4"
                Case 6
                    GetStructureName = "CheckTblStruc7"
                Case 7
                    GetStructureName = "CheckTblStruc8"
                Case 8
                    GetStructureName = "CheckTblStruc9"
                Case 9
                    GetStructureName = "CheckTblStruc11"
                Case 10
                    GetStructureName = "CheckTblStruc13"
                Case 11
                    GetStructureName = "CheckTblStruc15"
                Case 12
                    GetStructureName = "CheckTblStruc16"
                Case 13
                    GetStructureName = "CheckTblStruc17"
                Case 14
                    GetStructureName = "CheckTblStruc19"
                Case 15
                    GetStructureName = "CheckTblStruc20"
                Case 16
                    GetStructureName = "CheckTblStruc21"
                Case 17
                    GetStructureName = "CheckTblStruc22"
                Case 18
                    GetStructureName = "CheckTblStruc23"
                Case 19
                    GetStructureName = "CheckTblStruc25"
                Case 20
                    GetStructureName = "CheckTblStruc26"
                Case 21
                    GetStructureName = "CheckTblStruc27"
                Case 22
                    GetStructureName = "CheckTblStruc28"
                Case 23
                    GetStructureName = "CheckTblStruc29"
                Case 24
                    GetStructureName = "CheckTblStruc30"
                Case 25
                    GetStructureName = "CheckTblStruc31"
                Case 26
                    GetStructureName = "CheckTblStruc32"
                Case 27
                    GetStructureName = "CheckTblStruc33"
                Case 28
                    GetStructureName = "CheckTblStruc34"
                Case 29
                    GetStructureName = "CheckTblStruc35"
                Case 30
                    GetStructureName = "CheckTblStruc36"
                Case 31
                    GetStructureName = "CheckTblStruc37"
                Case 32
                    GetStructureName = "CheckTblStruc38"
                Case 33
                    GetStructureName = "CheckTblStruc39"
                Case 34
                    GetStructureName = "CheckTblStruc40"
                Case 35
                    GetStructureName = "CheckTblStruc41"
                Case 36
                    GetStructureName = "CheckTblStruc42"
                Case 37
                    GetStructureName = "CheckTblStruc43"
                Case 38
                    GetStructureName = "CheckTblStruc44"
                Case 39
                    GetStructureName = "CheckTblStruc45"
                Case 40
                    GetStructureName = "CheckTblStruc46"
                Case 41
                    GetStructureName = "CheckTblStruc47"
                Case 42
                    GetStructureName = "CheckTblStruc48"
                Case 43
                    GetStructureName = "CheckTblStruc49"
                Case 44
                    GetStructureName = "CheckTblStruc50"
                Case 45
                    GetStructureName = "CheckTblStruc51"
                Case 46
                    GetStructureName = "CheckTblStruc52"
                Case 47
                    GetStructureName = "CheckTblStruc53"
                Case 48
                    ' From index 48 on, the names are no longer numbered CheckTblStruc entries,
                    ' but each still matches a Case label in RunTableStructure.
                    GetStructureName = "Employee1"
                Case 49
                    GetStructureName = "CheckTblStruc_HolidayD"
                Case 50
                    GetStructureName = "CheckTblStruc_Holiday_Det"
                Case 51
                    GetStructureName = "CheckTblStruc_TaxStatement_Header"
                Case 52
                    GetStructureName = "CheckNameExt"
                Case 53
                    GetStructureName = "CheckStatus"
                Case 54
                    GetStructureName = "CheckPHField"
                Case 55
                    GetStructureName = "CheckEmpHistDateEnd"
                Case 56
                    GetStructureName = "CheckDA"
                Case 57
                    GetStructureName = "Check1314"
                Case 58
                    GetStructureName = "CheckEmp1314"
            End Select
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs the single check whose name equals sName, taken from GetStructureName, and returns that
    ''' check's result.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean
        Try
            ' Set before the version test, so a skipped update, an unknown name or "" all report
            ' True. A False result can come only from the dispatched check.
            RunTableStructure = True

            ' For CurVer "2.1.45" and OldVer "2.1.44", 44 < 45 and the update runs. For CurVer
            ' "3.0.1" and OldVer "2.9.50", 2 < 3 and it runs as well. When the installed version is
            ' not newer, or sName matches no Case, the function still returns True from the
            ' assignment above.
            If OldVersionIsLower(OldVer1, CurVer1) Then
                ' An exception raised inside a dispatched check is caught there, so this Select
                ' sees only its Boolean result.
                Select Case sName
                    Case "CheckTblStruc5"
                        RunTableStructure = CheckTblStruc5()
                    Case "CheckTblStruc6"
                        RunTableStructure = CheckTblStruc6()
                    Case "CheckTblStruc12"
                        RunTableStructure = CheckTblStruc12()
                    Case "CheckTblStruc2"
                        RunTableStructure = CheckTblStruc2()
                    Case "CheckTblStruc3"
                        RunTableStructure = CheckTblStruc3()
                    Case "CheckTblStruc4"
                        RunTableStructure = CheckTblStruc4()
                    Case "CheckTblStruc7"
                        RunTableStructure = CheckTblStruc7()
                    Case "CheckTblStruc8"
                        RunTableStructure = CheckTblStruc8()
                    Case "CheckTblStruc9"
                        RunTableStructure = CheckTblStruc9()
                    Case "CheckTblStruc11"
                        RunTableStructure = CheckTblStruc11()
                    Case "CheckTblStruc13"
                        RunTableStructure = CheckTblStruc13()
                    Case "CheckTblStruc15"
                        RunTableStructure = CheckTblStruc15()
                    Case "CheckTblStruc16"
                        RunTableStructure = CheckTblStruc16()
                    Case "CheckTblStruc17"
                        RunTableStructure = CheckTblStruc17()
                    Case "CheckTblStruc19"
                        RunTableStructure = CheckTblStruc19()
                    Case "CheckTblStruc20"
                        RunTableStructure = CheckTblStruc20()
                    Case "CheckTblStruc21"
                        RunTableStructure = CheckTblStruc21()
                    Case "CheckTblStruc22"
                        RunTableStructure = CheckTblStruc22()
                    Case "CheckTblStruc23"
                        RunTableStructure = CheckTblStruc23()
                    Case "CheckTblStruc25"
                        RunTableStructure = CheckTblStruc25()
                    Case "CheckTblStruc26"
                        RunTableStructure = CheckTblStruc26()
                    Case "CheckTblStruc27"
                        RunTableStructure = CheckTblStruc27()
                    Case "CheckTblStruc28"
                        RunTableStructure = CheckTblStruc28()
                    Case "CheckTblStruc29"
                        RunTableStructure = CheckTblStruc29()
                    Case "CheckTblStruc30"
                        RunTableStructure = CheckTblStruc30()
                    Case "CheckTblStruc31"
                        RunTableStructure = CheckTblStruc31()
                    Case "CheckTblStruc32"
                        RunTableStructure = CheckTblStruc32()
                    Case "CheckTblStruc33"
                        RunTableStructure = CheckTblStruc33()
                    Case "CheckTblStruc34"
                        RunTableStructure = CheckTblStruc34()
                    Case "CheckTblStruc35"
                        RunTableStructure = CheckTblStruc35()
                    Case "CheckTblStruc36"
                        RunTableStructure = CheckTblStruc36()
                    Case "CheckTblStruc37"
                        RunTableStructure = CheckTblStruc37()
                    Case "CheckTblStruc38"
                        RunTableStructure = CheckTblStruc38()
                    Case "CheckTblStruc39"
                        RunTableStructure = CheckTblStruc39()
                    Case "CheckTblStruc40"
                        RunTableStructure = CheckTblStruc40()
                    Case "CheckTblStruc41"
                        RunTableStructure = CheckTblStruc41()
                    Case "CheckTblStruc42"
                        RunTableStructure = CheckTblStruc42()
                    Case "CheckTblStruc43"
                        RunTableStructure = CheckTblStruc43()
                    Case "CheckTblStruc44"
                        RunTableStructure = CheckTblStruc44()
                    Case "CheckTblStruc45"
                        ' VB identifiers are case-insensitive, so CheckTblSTruc45 resolves to the
                        ' same method as CheckTblStruc45.
                        RunTableStructure = CheckTblSTruc45()
                    Case "CheckTblStruc46"
                        RunTableStructure = CheckTblStruc46()
                    Case "CheckTblStruc47"
                        RunTableStructure = CheckTblStruc47()
                    Case "CheckTblStruc48"
                        RunTableStructure = CheckTblStruc48()
                    Case "CheckTblStruc49"
                        RunTableStructure = CheckTblStruc49()
                    Case "CheckTblStruc50"
                        RunTableStructure = CheckTblStruc50()
                    Case "CheckTblStruc51"
                        RunTableStructure = CheckTblStruc51()
                    Case "CheckTblStruc52"
                        RunTableStructure = CheckTblStruc52()
                    Case "CheckTblStruc53"
                        RunTableStructure = CheckTblStruc53()
                    Case "Employee1"
                        RunTableStructure = Employee1()
                    Case "CheckTblStruc_HolidayD"
                        RunTableStructure = CheckTblStruc_HolidayD()
                    Case "CheckTblStruc_Holiday_Det"
                        RunTableStructure = CheckTblStruc_Holiday_Det()
                    Case "CheckTblStruc_TaxStatement_Header"
                        RunTableStructure = CheckTblStruc_TaxStatement_Header()
                    Case "CheckNameExt"
                        RunTableStructure = CheckNameExt()
                    Case "CheckStatus"
                        RunTableStructure = CheckStatus()
                    Case "CheckPHField"
                        RunTableStructure = CheckPHField()
                    Case "CheckEmpHistDateEnd"
                        RunTableStructure = CheckEmpHistDateEnd()
                    Case "CheckDA"
                        RunTableStructure = CheckDA()
                    Case "Check1314"
                        RunTableStructure = Check1314()
                    Case "CheckEmp1314"
                        RunTableStructure = CheckEmp1314()
                End Select
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Runs five checks regardless of version. It has no As clause, so it returns Object, holding a
    ''' Boolean.
    ''' </summary>
    Public Function RunTableStructureAlways()
        Dim lRetVal As Boolean
        Try
            ' Each assignment overwrites lRetVal, so only CheckTblStruc24's result is returned. An
            ' earlier False is lost if CheckTblStruc24 returns True.
            lRetVal = CheckTblStruc18()
            lRetVal = CheckTblStruc1()
            lRetVal = CheckTblStruc10()
            lRetVal = CheckTblStruc14()
            lRetVal = CheckTblStruc24()

        Catch ex As Exception
        End Try
        ' If an exception escapes before any assignment, lRetVal keeps its default False.
        Return lRetVal
    End Function


    ''' <summary>
    ''' Covers the same column as the first test in CheckEmployeeTable, but with a dialect choice
    ''' and nvarchar(16) instead of VARCHAR(16).
    ''' </summary>
    Private Function CheckTblStruc53() As Boolean
        Try
            Dim bFound As Boolean
            ' Starts at False so that an exception before the final assignment leaves the function
            ' reporting failure.
            CheckTblStruc53 = False
            Dim nIndex As Integer = 53
            Dim sIndex As String = CStr(nIndex), strSQL, strColumn As String
            Dim strCheckTable As String = "Employee"

            Dim lRetVal As Integer
            Dim foundRows() As Data.DataRow

            foundRows = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpAHVNumNew'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                strColumn = "EmpAHVNumNew"
                ' For type 0, "ADD COLUMN" and TEXT(16) are used. For other values, the bracketed
                ' nvarchar form without COLUMN is used. The column length is 16 in both.
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Employee] ADD COLUMN EmpAHVNumNew TEXT(16);"
                Else
                    strSQL = "ALTER TABLE [Employee] ADD EmpAHVNumNew [nvarchar](16);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' True means the column existed or the ALTER completed without raising. The
            ' statement's own return value is not inspected.
            CheckTblStruc53 = True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Counterpart of CheckAnnualTable with a dialect branch. Grouping is bracketed in both
    ''' statements here.
    ''' </summary>
    Private Function CheckTblStruc52() As Boolean
        Try
            Dim bFound As Boolean
            CheckTblStruc52 = False
            Dim nIndex As Integer = 52
            Dim sIndex As String = CStr(nIndex), strSQL, strColumn As String
            Dim strCheckTable As String = "Annual Table"

            Dim lRetVal As Integer
            Dim foundRows() As Data.DataRow

            foundRows = dtTemp.Select("TABLE_NAME = 'Annual Table' AND COLUMN_NAME = 'Grouping'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                strColumn = "Grouping"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Annual Table] ADD COLUMN [Grouping] INTEGER;"
                Else
                    strSQL = "ALTER TABLE [Annual Table] ADD [Grouping] [int];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            CheckTblStruc52 = True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Five independent column tests on Salary Types, each issuing its ALTER only when dtTemp has
    ''' no matching row.
    ''' </summary>
    Private Function CheckTblStruc51() As Boolean
        Try
            Dim bFound As Boolean
            CheckTblStruc51 = False
            Dim nIndex As Integer = 51
            Dim sIndex As String = CStr(nIndex), strSQL, strColumn As String
            Dim strCheckTable As String = "Salary Types"

            Dim lRetVal As Integer
            Dim foundRows() As Data.DataRow

            ' Tax_ID gets length 6 in both dialects: TEXT(6) for type 0, and nvarchar(6)
            ' otherwise.
            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Tax_ID'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                strColumn = "Tax_ID"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Salary Types] ADD COLUMN [Tax_ID] TEXT(6);"
                Else
                    strSQL = "ALTER TABLE [Salary Types] ADD [Tax_ID] [nvarchar](6);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Remarks'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Salary Types] ADD COLUMN [Remarks] TEXT(50);"
                Else
                    ' Unlike the other non-zero branches in this method, this one uses the
                    ' dbo-qualified VARCHAR form, the same statement as in CheckSalaryTypes.
                    strSQL = "ALTER TABLE dbo.[Salary Types] ADD Remarks VARCHAR(50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            'setting for generic child
            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME='bChildValid'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Salary Types] ADD COLUMN [bChildValid] BIT DEFAULT 0 NULL;"
                Else
                    ' For other database types, the NOT NULL column with DEFAULT 0 gives existing
                    ' rows the value 0. The type 0 branch allows NULL and declares only a default.
                    strSQL = "ALTER TABLE [Salary Types] ADD [bChildValid] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'bChildExtended'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Salary Types] ADD COLUMN [bChildExtended] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [Salary Types] ADD [bChildExtended] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Added with the same bit/default pattern as bChildValid and bChildExtended.
            foundRows = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Ausbildungszulage'")
            bFound = (foundRows.Length <= 0)

            If bFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Salary Types] ADD COLUMN [Ausbildungszulage] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [Salary Types] ADD [Ausbildungszulage] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Reached only if every ALTER issued above completed without an exception. Otherwise
            ' the earlier False assignment stands.
            CheckTblStruc51 = True

        Catch ex As Exception
        End Try
    End Function


End Class
