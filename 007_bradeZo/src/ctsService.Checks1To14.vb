' Upgrades the database schema in place for the ctsService partial class. Each CheckN routine
' looks up a table, then one marker column, in the SchemaTableT schema rows. When the table exists
' but the column does not, it sends an ALTER TABLE through BLLDF.ExecuteSQL to add that column
' and, in several cases, a group of related columns. The dialect follows g_nDatabaseType: 0 gets
' Access-style DDL (ADD COLUMN, LONG, DOUBLE, VARCHAR), otherwise T-SQL on the dbo schema (INT,
' FLOAT, NVARCHAR). Check35 instead seeds default Report Names rows through CreateutField and
' BLLDF.AddData. Each function returns True once its Try block finishes and False after an
' exception, which is swallowed silently except in Check9.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports melraNo.innGlobal
Imports quanoNex
Imports calsaVel
Imports ixleNia
Imports melraNo
Imports fenmeTia
Imports vallaTro


Partial Public Class ctsService
#Region "Declarations"
#End Region
#Region "Methods"
    ''' <summary>
    ''' Adds an integer PlanNr column to ServiceReporting, but only when the table is present and
    ''' the column is not, so running the check again changes nothing.
    ''' </summary>
    Private Function Check12() As Boolean   '4.1.2
        ' Starts as False and is set True only as the last step of the Try, so a failure in the
        ' lookup or in the ALTER makes the function return False.
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "12"
            strComment = "ServiceReporting"

            ' SchemaTableT has one row per table and column pair, so a filter on TABLE_NAME alone
            ' returns rows only when the table exists; a missing table is left untouched.
            drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            If drw.Length > 0 Then
                ' Zero rows for the table and column pair means the column must be added; one or
                ' more rows means it already exists and no statement is sent.
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'PlanNr'")
                If drw.Length <= 0 Then
                    strField = "PlanNr"
                    ' Type 0 uses ADD COLUMN and a trailing semicolon; the other branch omits
                    ' COLUMN and qualifies the table with the dbo schema, as T-SQL expects.
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [ServiceReporting] ADD COLUMN [PlanNr] INT; "
                    Else
                        strCommand = "ALTER TABLE dbo.[ServiceReporting] ADD [PlanNr] Integer "
                    End If
                    ' If this throws, the next run repeats the attempt as long as SchemaTableT
                    ' still shows no PlanNr row.
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            ' Reached only when nothing threw; after an ALTER failure the empty Catch leaves
            ' blnValue False and reports nothing.
            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Uses the same guard for ServiceReporting.Customer, but on failure it shows the user an error
    ''' assembled from message texts instead of failing silently.
    ''' </summary>
    Private Function Check9() As Boolean   '4.0.0
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        Dim strErrMsg As String
        Dim strWork As String = String.Empty
        strField = String.Empty
        strWork = String.Empty

        Try
            strCheckName = "9"
            strComment = "ServiceReporting"

            drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'Customer'")
                If drw.Length <= 0 Then
                    ' strWork is filled only on the path that attempts the ALTER, so the error
                    ' text carries this line only when the failure happened at or after this
                    ' point.
                    strWork = g_Messages.ShowMessage(133)
                    strField = "Customer"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [ServiceReporting] ADD COLUMN [Customer] INT; "
                    Else
                        strCommand = "ALTER TABLE dbo.[ServiceReporting] ADD [Customer] Integer "
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception
            ' Message 128 is the heading. Each following label and value line is appended only
            ' when its value is non-empty, because Len of an empty string is 0, which converts to
            ' False in the If.
            strErrMsg = g_Messages.ShowMessage(128)
            ' Worked case for a failing ALTER: the text becomes message 128, then the 129 label
            ' with "9", the 130 label with message 133, the 131 label with "ServiceReporting" and
            ' the 132 label with "Customer", each on its own line.
            If Len(strCheckName) Then strErrMsg = strErrMsg & vbCrLf & g_Messages.ShowMessage(129) & ": " & strCheckName
            If Len(strWork) Then strErrMsg = strErrMsg & vbCrLf & g_Messages.ShowMessage(130) & ": " & strWork
            If Len(strComment) Then strErrMsg = strErrMsg & vbCrLf & g_Messages.ShowMessage(131) & ": " & strComment
            If Len(strField) Then strErrMsg = strErrMsg & vbCrLf & g_Messages.ShowMessage(132) & ": " & strField
            ' The box blocks until it is dismissed; blnValue is still False afterwards and is
            ' returned as such.
            MsgBox(strErrMsg, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds a 40-character Description 1 column to Projects Internal. Both names contain spaces, so
    ''' they stay bracketed in every SQL statement; inside the Select filter, the quotes alone
    ''' delimit them.
    ''' </summary>
    Private Function Check8() As Boolean   '4.1.2
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "8"
            strComment = "Projects Internal"

            drw = SchemaTableT.Select("TABLE_NAME = 'Projects Internal'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'Projects Internal' AND COLUMN_NAME = 'Description 1'")
                If drw.Length <= 0 Then
                    strField = "Description 1"
                    If g_nDatabaseType = 0 Then
                        ' VARCHAR(40) for type 0 and NVARCHAR(40) in T-SQL keep the same length
                        ' limit, with Unicode storage on SQL Server.
                        strCommand = "ALTER TABLE [Projects Internal] ADD COLUMN [Description 1] VARCHAR(40); "
                    Else
                        strCommand = "ALTER TABLE dbo.[Projects Internal] ADD [Description 1] NVARCHAR(40) "
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds four ServiceReporting columns in one statement but tests only Amount. If Amount exists,
    ''' InvoiceNr, InvoiceDate and OrderNum are taken to exist as well and are never checked on
    ''' their own.
    ''' </summary>
    Private Function Check6() As Boolean   '4.1.2
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "6"
            strComment = "ServiceReporting"

            drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'Amount'")
                If drw.Length <= 0 Then
                    strField = "Amount"
                    If g_nDatabaseType = 0 Then
                        ' The statement is built in three fragments that must join into a single
                        ' comma-separated column list. DOUBLE for type 0 and FLOAT in T-SQL are
                        ' both double-precision.
                        strCommand = "ALTER TABLE [ServiceReporting] ADD COLUMN [Amount] DOUBLE, [InvoiceNr] INT, "
                        strCommand = strCommand & "[InvoiceDate] DATETIME, "
                        strCommand = strCommand & "[OrderNum] INT;"
                    Else
                        strCommand = "ALTER TABLE dbo.[ServiceReporting] ADD [Amount] FLOAT, [InvoiceNr] Integer, "
                        strCommand = strCommand & "[InvoiceDate] DATETIME, "
                        strCommand = strCommand & "[OrderNum] Integer"
                    End If
                    ' All four columns go in one statement, so a problem with any one definition
                    ' throws here and the Catch returns False.
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds LinkCustOrder, LinkObject and LinkProjectPlan to ServiceReporting together, using
    ''' LinkCustOrder alone as the marker that decides whether the group is added.
    ''' </summary>
    Private Function Check14() As Boolean   '4.1.2
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "14"
            strComment = "ServiceReporting"

            drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'LinkCustOrder'")
                If drw.Length <= 0 Then
                    strField = "LinkCustOrder"
                    If g_nDatabaseType = 0 Then
                        ' LinkCustOrder is a 20-character text column; the two link columns are
                        ' integers in both dialects.
                        strCommand = "ALTER TABLE [ServiceReporting] ADD COLUMN [LinkCustOrder] VARCHAR(20), [LinkObject] INT, "
                        strCommand = strCommand & "[LinkProjectPlan] INT;"
                    Else
                        strCommand = "ALTER TABLE dbo.[ServiceReporting] ADD [LinkCustOrder] NVARCHAR(20), [LinkObject] Integer, "
                        strCommand = strCommand & "[LinkProjectPlan] Integer "
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds SortCode and AddressNr to TechnicalPersonS in a single statement, keyed on SortCode, so
    ''' AddressNr is assumed present whenever SortCode is.
    ''' </summary>
    Private Function Check7() As Boolean   '3.0.3
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "7"
            strComment = "TechnicalPersonS"

            drw = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'SortCode'")
                If drw.Length <= 0 Then
                    strField = "SortCode"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [SortCode] Integer, [AddressNr] Integer;"
                    Else
                        strCommand = "ALTER TABLE dbo.[TechnicalPersonS] ADD [SortCode] INT, [AddressNr] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds a two-character Color column to PlanSchedule when the table exists without it.
    ''' </summary>
    Private Function Check10() As Boolean
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "10"
            strComment = "PlanSchedule"

            drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'Color'")
                If drw.Length <= 0 Then
                    strField = "Color"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [PlanSchedule] ADD COLUMN [Color] VARCHAR(2); "
                    Else
                        ' NVARCHAR(2) on SQL Server holds the same two characters as VARCHAR(2)
                        ' for type 0.
                        strCommand = "ALTER TABLE dbo.[PlanSchedule] ADD [Color] NVARCHAR(2) "
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds RecurLink to PlanSchedule, composing the statement from strComment and strField, so
    ''' those two variables double as the table and column names.
    ''' </summary>
    Private Function Check2() As Boolean   '3.0.0 ' actions
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "2"
            strComment = "PlanSchedule"

            drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'RecurLink'")
                If drw.Length <= 0 Then
                    strCommand = String.Empty
                    strField = "RecurLink"
                    If g_nDatabaseType = 0 Then
                        ' Worked out, type 0 yields ALTER TABLE [PlanSchedule] ADD [RecurLink]
                        ' LONG; and type 1 yields ALTER TABLE dbo.[PlanSchedule] ADD [RecurLink]
                        ' INT. LONG and INT are both 32-bit integers.
                        strCommand = "ALTER TABLE [" & strComment & "] ADD [" & strField & "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        strCommand = "ALTER TABLE dbo.[" & strComment & "] ADD [" & strField & "] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds TransferRS to PlanSchedule; the names are written without brackets, which is accepted
    ''' because neither contains a space.
    ''' </summary>
    Private Function Check3() As Boolean   '3.0.0
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "3"
            strComment = "PlanSchedule"

            drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'TransferRS'")
                If drw.Length <= 0 Then
                    strCommand = String.Empty
                    strField = "TransferRS"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE PlanSchedule ADD TransferRS LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Same 32-bit integer as the LONG in the type 0 branch.
                        strCommand = "ALTER TABLE dbo.PlanSchedule ADD TransferRS INT"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds only the Amount column to ServiceReporting. Unlike Check6, it adds no invoice or order
    ''' columns, returns no result and ignores every exception.
    ''' </summary>
    Private Sub CheckServiceReportingAmount()
        Dim drw As DataRow()
        Try
            drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            ' drw.Length serves directly as the condition: any nonzero count converts to True and
            ' 0 to False, which matches the > 0 tests used elsewhere.
            If drw.Length Then
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'Amount'")
                If drw.Length <= 0 Then
                    Dim strSQL As String
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [Amount] DOUBLE; "
                    Else
                        strSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [Amount] FLOAT "
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds RecurNr to PlanSchedule with the same composed-name statement as Check2: bracketed
    ''' names taken from strComment and strField.
    ''' </summary>
    Private Function Check1() As Boolean    '3.0.0
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String
        Dim strComment As String
        Dim strCommand As String
        Dim strField As String

        Try
            strCheckName = "1"
            strComment = "PlanSchedule"

            drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If drw.Length Then
                drw = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'RecurNr'")
                If drw.Length <= 0 Then
                    strCommand = String.Empty
                    strField = "RecurNr"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [" & strComment & "] ADD [" & strField & "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' For type 1 this gives ALTER TABLE dbo.[PlanSchedule] ADD [RecurNr] INT.
                        strCommand = "ALTER TABLE dbo.[" & strComment & "] ADD [" & strField & "] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds fifteen recurrence columns to ServiceRecurrence in one statement keyed on
    ''' PatternOptDaily, then separately makes sure PlanDate exists.
    ''' </summary>
    Private Function Check4() As Boolean   '3.0.0
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "4"
            strComment = "ServiceRecurrence"

            drw = SchemaTableT.Select("TABLE_NAME = 'ServiceRecurrence'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceRecurrence' AND COLUMN_NAME = 'PatternOptDaily'")
                If drw.Length <= 0 Then
                    strField = "PatternOptDaily"
                    If g_nDatabaseType = 0 Then
                        ' The five fragments must join into one list. Each type 0 column has a
                        ' T-SQL counterpart in the same position: Integer becomes INT,
                        ' Varchar(250) becomes NVARCHAR(250), and DATETIME stays DATETIME.
                        strCommand = "ALTER TABLE [ServiceRecurrence] ADD COLUMN [PatternOptDaily] Integer, "
                        strCommand = strCommand & "[PatternEveryDaily] Integer, [PatternOptMonthly] Integer, [PatternEveryMonthly] Integer,"
                        strCommand = strCommand & "[PatternDayMonthly] Integer, [PatternCBOMonthly] Varchar(250), [PatternCBODayMonthly] Varchar(250), "
                        strCommand = strCommand & "[PatternEveryMonth] Integer, [PatternOptYearly] Integer, [PatternCBOMonthYearly] Varchar(250), "
                        strCommand = strCommand & "[PatternDateYearly] Integer, [PatternCBOYearly] Varchar(250), [PatternCBODayYearly] Varchar(250), "
                        strCommand = strCommand & "[PatternCBOMonYearly] Varchar(250), [PlanDate] DATETIME;"
                    Else
                        strCommand = "ALTER TABLE dbo.[ServiceRecurrence] ADD [PatternOptDaily] INT, "
                        strCommand = strCommand & "[PatternEveryDaily] INT, [PatternOptMonthly] INT, [PatternEveryMonthly] INT,"
                        strCommand = strCommand & "[PatternDayMonthly] INT, [PatternCBOMonthly] NVARCHAR(250), [PatternCBODayMonthly] NVARCHAR(250), "
                        strCommand = strCommand & "[PatternEveryMonth] INT, [PatternOptYearly] INT, [PatternCBOMonthYearly] NVARCHAR(250), "
                        strCommand = strCommand & "[PatternDateYearly] INT, [PatternCBOYearly] NVARCHAR(250), [PatternCBODayYearly] NVARCHAR(250), "
                        strCommand = strCommand & "[PatternCBOMonYearly] NVARCHAR(250), [PlanDate] DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
                ' This second lookup covers a table that already has PatternOptDaily, so the group
                ' ALTER above was skipped, but still lacks PlanDate.
                drw = SchemaTableT.Select("TABLE_NAME = 'ServiceRecurrence' AND COLUMN_NAME = 'PlanDate'")
                If drw.Length <= 0 Then
                    strField = "PlanDate"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [ServiceRecurrence] ADD COLUMN [PlanDate] DATETIME"
                    Else
                        ' Adds PlanDate alone, so the pattern columns that are already present are
                        ' not added again.
                        strCommand = "ALTER TABLE dbo.[ServiceRecurrence] ADD [PlanDate] DATETIME"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If

            End If
            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Adds Income, VatCode, Unit, AmountPerUnit and Expense to Performance TypeS, keyed on Income;
    ''' the table name contains a space and is bracketed in both dialects.
    ''' </summary>
    Private Function Check5() As Boolean    '1.0.0
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String = String.Empty
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "5"
            strComment = "Performance TypeS"

            drw = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'Performance TypeS' AND COLUMN_NAME = 'Income'")
                If drw.Length <= 0 Then
                    strField = "Income"
                    If g_nDatabaseType = 0 Then
                        ' The text widths match across dialects: 10, 4, 10 and 1 characters.
                        ' AmountPerUnit is DOUBLE for type 0 and FLOAT in T-SQL.
                        strCommand = "ALTER TABLE [Performance TypeS] ADD COLUMN [Income] Varchar(10), "
                        strCommand = strCommand & "[VatCode] VARCHAR(4), [Unit] VARCHAR(10), [AmountPerUnit] DOUBLE,"
                        strCommand = strCommand & "[Expense] VARCHAR(1);"
                    Else
                        strCommand = "ALTER TABLE dbo.[Performance TypeS] ADD [Income] NVARCHAR(10), "
                        strCommand = strCommand & "[VatCode] NVARCHAR(4), [Unit] NVARCHAR(10), [AmountPerUnit] FLOAT,"
                        strCommand = strCommand & "[Expense] NVARCHAR(1)"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If


            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Seeds three default Report Names rows for module 31, reports 10, 11 and 12. Each row is
    ''' inserted only when a query for that module and report number finds nothing, so repeated runs
    ''' add no duplicates.
    ''' </summary>
    Private Function Check35() As Boolean    '1.0.0
        Dim blnValue As Boolean
        Dim rdaTable As DataView
        Dim drw As DataRow()
        Dim strSQL As String = String.Empty
        Dim strName As String
        Dim objutField As CreateutField = Nothing
        Try

            ' If the Report Names table is absent, no rows are seeded and the function still
            ' returns True.
            drw = SchemaTableT.Select("TABLE_NAME = 'Report Names'")
            If drw.Length > 0 Then
                strSQL = "SELECT * "
                strSQL += "FROM [Report Names] "
                strSQL += "WHERE (([Report Names].[Module] = 31)) "
                strSQL += "AND (([Report Names].[Report] = 10)) "
                ' DefaultView wraps the query result so that Count and Item(0) can be read below.
                rdaTable = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                ' Nothing for an Integer is 0, so this compares the row count with zero. With no
                ' match, blnValue becomes True and the row is inserted.
                If rdaTable.Count = Nothing Then
                    blnValue = True
                Else
                    blnValue = False
                End If
                If blnValue = False Then
                    ' With a match, the first row is tested again. The query already filtered on
                    ' Module 31 and Report 10, so both comparisons are True, both Not terms are
                    ' False, and blnValue stays False: nothing is inserted.
                    blnValue = Not (CDbl(rdaTable.Item(0).Item("Module").ToString) = 31) And _
                                   Not (CDbl(rdaTable.Item(0).Item("Report").ToString) = 10)

                End If

                If blnValue = True Then
                    ' A new CreateutField for each row gets the database type and date format. It
                    ' collects each column name and value with a kind code: 0 for Module and
                    ' Report, 1 for the texts and the date, 3 for Default.
                    objutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    strName = "Service Details"
                    objutField.SetSQLFields("Module", "31", 0)
                    objutField.SetSQLFields("Report", "10", 0)
                    objutField.SetSQLFields("Name", strName, 1)
                    objutField.SetSQLFields("Filename", "Service Details.LST", 1)
                    objutField.SetSQLFields("Default", "True", 3)
                    objutField.SetSQLFields("Entered By", "NTSRV", 1)
                    ' Today's date in the current culture's short date format is passed as kind 1,
                    ' like the text values.
                    objutField.SetSQLFields("Date Entered", Today.ToShortDateString, 1)

                    ' arrField is cleared and then replaced with this builder's output, so AddData
                    ' receives only the current row's fields.
                    arrField = Nothing
                    arrField = objutField.GetSQLFields
                    BLLDF.AddData(1, arrField, "Report Names")

                End If
                ' Report 11 repeats the lookup-then-insert steps. blnValue is recomputed from this
                ' query's count, so the outcome for report 10 does not carry over.
                strSQL = "SELECT * "
                strSQL += "FROM [Report Names] "
                strSQL += "WHERE (([Report Names].[Module] = 31)) "
                strSQL += "AND (([Report Names].[Report] = 11)) "
                rdaTable = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                If rdaTable.Count = Nothing Then
                    blnValue = True
                Else
                    blnValue = False
                End If
                If blnValue = False Then
                    blnValue = Not (CDbl(rdaTable.Item(0).Item("Module").ToString) = 31) And _
                                   Not (CDbl(rdaTable.Item(0).Item("Report").ToString) = 11)

                End If

                If blnValue = True Then
                    objutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    strName = "Service Übersicht"
                    objutField.SetSQLFields("Module", "31", 0)
                    objutField.SetSQLFields("Report", "11", 0)
                    objutField.SetSQLFields("Name", strName, 1)
                    objutField.SetSQLFields("Filename", "Service Overview.lst", 1)
                    objutField.SetSQLFields("Default", "True", 3)
                    objutField.SetSQLFields("Entered By", "NTSRV", 1)
                    objutField.SetSQLFields("Date Entered", Today.ToShortDateString, 1)

                    arrField = Nothing
                    arrField = objutField.GetSQLFields
                    BLLDF.AddData(1, arrField, "Report Names")

                End If
                ' Report 12 follows the same pattern; its insert uses the file name Plan
                ' Details.lst.
                strSQL = "SELECT * "
                strSQL += "FROM [Report Names] "
                strSQL += "WHERE (([Report Names].[Module] = 31)) "
                strSQL += "AND (([Report Names].[Report] = 12)) "
                rdaTable = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
                If rdaTable.Count = Nothing Then
                    blnValue = True
                Else
                    blnValue = False
                End If
                If blnValue = False Then
                    blnValue = Not (CDbl(rdaTable.Item(0).Item("Module").ToString) = 31) And _
                                   Not (CDbl(rdaTable.Item(0).Item("Report").ToString) = 12)

                End If

                If blnValue = True Then
                    objutField = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    strName = "Plan Details"
                    objutField.SetSQLFields("Module", "31", 0)
                    objutField.SetSQLFields("Report", "12", 0)
                    objutField.SetSQLFields("Name", strName, 1)
                    objutField.SetSQLFields("Filename", "Plan Details.lst", 1)
                    objutField.SetSQLFields("Default", "True", 3)
                    objutField.SetSQLFields("Entered By", "NTSRV", 1)
                    objutField.SetSQLFields("Date Entered", Today.ToShortDateString, 1)

                    arrField = Nothing
                    arrField = objutField.GetSQLFields
                    BLLDF.AddData(1, arrField, "Report Names")

                End If
            End If
            ' Set True whatever the inserts did. Only an exception, for instance from a query,
            ' from AddData, or from CDbl on a non-numeric value, leaves the result False.
            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
    ''' <summary>
    ''' Runs five independently guarded blocks: OutlookName on TechnicalPersonS; CCAbsent and
    ''' SentProtocol on Participant; ImageInt on Invitation; EmailProtocol and EmailInvitation on
    ''' Participant; and Color on StatusDefinition. A missing table skips only its own block, but an
    ''' exception in any ALTER stops every later block.
    ''' </summary>
    Private Function Check44() As Boolean    '1.0.0.1
        Dim blnValue As Boolean
        Dim drw As DataRow()
        Dim strCheckName As String = String.Empty
        Dim strComment As String = String.Empty
        Dim strCommand As String = String.Empty
        Dim strField As String = String.Empty
        strField = String.Empty

        Try
            strCheckName = "44"
            strComment = "TechnicalPersonS"

            drw = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'TechnicalPersonS' AND COLUMN_NAME = 'OutlookName'")
                If drw.Length <= 0 Then
                    strField = "OutlookName"
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [TechnicalPersonS] ADD COLUMN [OutlookName] Varchar(50);"
                    Else
                        ' A 50-character text column in both dialects, Unicode on SQL Server.
                        strCommand = "ALTER TABLE dbo.[TechnicalPersonS] ADD [OutlookName] NVARCHAR(50)"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            drw = SchemaTableT.Select("TABLE_NAME = 'Participant'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'Participant' AND COLUMN_NAME = 'CCAbsent'")
                If drw.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' LONG here and INT in T-SQL, both 32-bit integers.
                        strCommand = "ALTER TABLE [Participant] ADD COLUMN [CCAbsent] LONG;"
                    Else
                        strCommand = "ALTER TABLE dbo.[Participant] ADD [CCAbsent] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If

                ' SentProtocol gets its own lookup, so it is added even when CCAbsent already
                ' exists.
                drw = SchemaTableT.Select("TABLE_NAME = 'Participant' AND COLUMN_NAME = 'SentProtocol'")
                If drw.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [Participant] ADD COLUMN [SentProtocol] LONG;"
                    Else
                        strCommand = "ALTER TABLE dbo.[Participant] ADD [SentProtocol] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            drw = SchemaTableT.Select("TABLE_NAME = 'Invitation'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'Invitation' AND COLUMN_NAME = 'ImageInt'")
                If drw.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' Image names a binary large-object column type in both dialects; the
                        ' T-SQL branch brackets it.
                        strCommand = "ALTER TABLE [Invitation] ADD COLUMN [ImageInt] Image;"
                    Else
                        strCommand = "ALTER TABLE dbo.[Invitation] ADD [ImageInt] [Image]"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            ' Participant is looked up again for the two e-mail flags, independently of the
            ' CCAbsent and SentProtocol block above.
            drw = SchemaTableT.Select("TABLE_NAME = 'Participant'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'Participant' AND COLUMN_NAME = 'EmailProtocol'")
                If drw.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' Type 0 adds a nullable BIT defaulting to 1. The T-SQL branch adds NOT
                        ' NULL with DEFAULT -1; a BIT stores any nonzero value as 1, and adding a
                        ' NOT NULL column with a default fills the existing rows, so every
                        ' existing participant ends up with the flag set to 1.
                        strCommand = "ALTER TABLE [Participant] ADD COLUMN [EmailProtocol] BIT DEFAULT 1 NULL;"
                    Else
                        strCommand = "ALTER TABLE dbo.[Participant] ADD [EmailProtocol] [BIT] NOT NULL DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
                drw = SchemaTableT.Select("TABLE_NAME = 'Participant' AND COLUMN_NAME = 'EmailInvitation'")
                If drw.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strCommand = "ALTER TABLE [Participant] ADD COLUMN [EmailInvitation] BIT DEFAULT 1 NULL;"
                    Else
                        ' The same NOT NULL DEFAULT -1 rule as EmailProtocol, so both e-mail flags
                        ' start set on existing rows.
                        strCommand = "ALTER TABLE dbo.[Participant] ADD [EmailInvitation] [BIT] NOT NULL DEFAULT -1;"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            drw = SchemaTableT.Select("TABLE_NAME = 'StatusDefinition'")
            If drw.Length > 0 Then
                drw = SchemaTableT.Select("TABLE_NAME = 'StatusDefinition' AND COLUMN_NAME = 'Color'")
                If drw.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' Color is written unbracketed here. Unlike the NVARCHAR(2) in Check10,
                        ' the T-SQL branch uses a non-Unicode VARCHAR(2).
                        strCommand = "ALTER TABLE [StatusDefinition] ADD COLUMN Color VARCHAR(2);"
                    ElseIf g_nDatabaseType = 1 Then
                        strCommand = "ALTER TABLE dbo.[StatusDefinition] ADD Color VARCHAR(2)"
                    End If
                    BLLDF.ExecuteSQL(1, strCommand)
                End If
            End If

            blnValue = True
        Catch ex As Exception

        End Try

        Return blnValue

    End Function
#End Region
End Class
