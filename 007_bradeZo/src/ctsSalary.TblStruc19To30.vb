' Upgrades the salary database schema in place by adding, widening or rebuilding columns that the
' later structure steps need. Each function looks up the affected table and column in the metadata
' table dtTemp, using its TABLE_NAME, COLUMN_NAME, CHARACTER_MAXIMUM_LENGTH and DATA_TYPE columns.
' When the structure does not match yet, it builds ALTER, UPDATE or index statements and passes
' them to BLLDF.ExecuteSQL. g_nDatabaseType chooses between Access DDL (DOUBLE, LONG, Memo,
' TEXT(n)) and SQL Server DDL (float, int, nvarchar(n)). dtTemp must be filled before any of these
' functions runs, and none of them reloads it after altering a table. Each function returns True
' when its steps finish without an exception and False when one is raised.
Imports System.Data.OleDb

Imports melraNo.Constants
Imports melraNo.Declares
Imports ixleNia.Variables

Imports vallaTro

Partial Public Class ctsSalary

    ''' <summary>
    ''' Adds BalanceVac and SalMemo to the live, history and DeletedPeriod transaction header
    ''' tables. On SQL Server it also narrows an existing SalMemo column to nvarchar(2000) when the
    ''' metadata shows the other recorded size.
    ''' </summary>
    Private Function CheckTblStruc30() As Boolean
        Dim bExists As Boolean
        Dim lCharacterMaxLen As Long

        Dim sSql As String = String.Empty

        Try

            ' The result is set to False before any work, so an exception caught below leaves the
            ' function returning False even if some ALTER statements have already run.
            CheckTblStruc30 = False

            Dim sActVersion As String = 30
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim aryResults() As DataRow


            sCurrTable = "Transaction Header"

            ' Each matching DataRow describes one existing column, so an empty array means the
            ' column is absent and must be added.
            aryResults = dtTemp.Select("TABLE_NAME = 'Transaction Header' AND COLUMN_NAME = 'BalanceVac'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "BalanceVac"

                ' Access takes ADD COLUMN with a DOUBLE type, while SQL Server takes ADD without
                ' the COLUMN keyword and uses float. The two branches create the same numeric
                ' column on either engine.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Transaction Header] " &
                        "ADD COLUMN [BalanceVac] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [Transaction Header] " &
                        "ADD [BalanceVac] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' The same BalanceVac column is mirrored onto the history header table, so rows copied
            ' between the two tables keep the same shape.
            aryResults = dtTemp.Select("TABLE_NAME = 'H Transaction Header' AND COLUMN_NAME = 'BalanceVac'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "BalanceVac"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [H Transaction Header] " &
                        "ADD COLUMN [BalanceVac] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [H Transaction Header] " &
                        "ADD [BalanceVac] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' SalMemo becomes a Memo field in Access but a bounded nvarchar(2000) in SQL Server.
            ' The narrowing block further down brings older SQL Server columns to that same width.
            aryResults = dtTemp.Select("TABLE_NAME = 'H Transaction Header' AND COLUMN_NAME = 'SalMemo'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [H Transaction Header] " &
                        "ADD COLUMN [SalMemo] Memo;"
                Else
                    sSql = "ALTER TABLE [H Transaction Header] " &
                        "ADD [SalMemo] [nvarchar](2000);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' The live header gets the same SalMemo column as the history header, using the same
            ' type choice per engine.
            aryResults = dtTemp.Select("TABLE_NAME = 'Transaction Header' AND COLUMN_NAME = 'SalMemo'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Transaction Header] " &
                        "ADD COLUMN [SalMemo] Memo;"
                Else
                    sSql = "ALTER TABLE [Transaction Header] " &
                        "ADD [SalMemo] [nvarchar](2000);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)
            End If

            ' This block runs on SQL Server only. It changes the type of a SalMemo column that
            ' already existed before this step, which the presence checks above leave alone.
            If g_nDatabaseType = DatabaseType.SQLServer Then

                ' The table is checked in the metadata first, so no ALTER COLUMN is sent for a
                ' header table the database does not have.
                aryResults = dtTemp.Select("TABLE_NAME = 'H Transaction Header'")
                If aryResults.Length > 0 Then

                    aryResults = dtTemp.Select("TABLE_NAME = 'H Transaction Header' AND COLUMN_NAME = 'SalMemo'")
                    If aryResults.Length > 0 Then
                        ' bExists is reused here as the narrowing flag. It becomes True only when
                        ' the recorded length is exactly 1073741823 and DATA_TYPE equals 130. For
                        ' example, a SalMemo already recorded with length 2000 yields False and is
                        ' left unchanged.
                        lCharacterMaxLen = aryResults(0)("CHARACTER_MAXIMUM_LENGTH")
                        bExists = (lCharacterMaxLen = 1073741823) And (aryResults(0)("DATA_TYPE") = 130)
                    End If

                    ' The dbo schema prefix addresses the table directly, and ALTER COLUMN
                    ' rewrites the existing SalMemo column to nvarchar(2000) without creating a
                    ' second one.
                    If bExists Then
                        sSql = "ALTER TABLE dbo.[H Transaction Header] " &
                            " ALTER COLUMN SalMemo [nvarchar](2000)"
                        BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)
                    End If
                End If

                ' The live header table goes through the same length and type test. If no SalMemo
                ' row is found, bExists keeps the value it had from the previous step.
                aryResults = dtTemp.Select("TABLE_NAME = 'Transaction Header'")
                If aryResults.Length > 0 Then

                    aryResults = dtTemp.Select("TABLE_NAME = 'Transaction Header' AND COLUMN_NAME = 'SalMemo'")
                    If aryResults.Length > 0 Then
                        lCharacterMaxLen = aryResults(0)("CHARACTER_MAXIMUM_LENGTH")
                        bExists = (lCharacterMaxLen = 1073741823) And (aryResults(0)("DATA_TYPE") = 130)
                    End If

                    If bExists Then
                        sSql = "ALTER TABLE dbo.[Transaction Header] " &
                            " ALTER COLUMN SalMemo [nvarchar](2000)"
                        BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)
                    End If

                End If

            End If

            ' The DeletedPeriod copy of the history header is handled through sCurrTable, so the
            ' metadata filters and the SQL below are built by concatenating that one name.
            sCurrTable = "H Transaction Header DeletedPeriod"

            ' The filter becomes "TABLE_NAME = 'H Transaction Header DeletedPeriod' AND
            ' COLUMN_NAME = 'BalanceVac'", which matches the literal filters used above.
            aryResults = dtTemp.Select("TABLE_NAME = '" & sCurrTable & "' AND COLUMN_NAME = 'BalanceVac'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "BalanceVac"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD COLUMN [BalanceVac] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD [BalanceVac] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            aryResults = dtTemp.Select("TABLE_NAME = '" & sCurrTable & "' AND COLUMN_NAME = 'SalMemo'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD COLUMN [SalMemo] Memo;"
                Else
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD [SalMemo] [nvarchar](2000);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)
            End If

            ' The SalMemo narrowing is repeated for the DeletedPeriod table, so all three header
            ' tables end up with the same SalMemo type on SQL Server.
            If g_nDatabaseType = DatabaseType.SQLServer Then

                aryResults = dtTemp.Select("TABLE_NAME = '" & sCurrTable & "'")
                If aryResults.Length > 0 Then

                    aryResults = dtTemp.Select("TABLE_NAME = '" & sCurrTable & "' AND COLUMN_NAME = 'SalMemo'")
                    If aryResults.Length > 0 Then
                        lCharacterMaxLen = aryResults(0)("CHARACTER_MAXIMUM_LENGTH")
                        bExists = (lCharacterMaxLen = 1073741823) And (aryResults(0)("DATA_TYPE") = 130)
                    End If

                    If bExists Then
                        sSql = "ALTER TABLE dbo.[" & sCurrTable & "] " &
                            " ALTER COLUMN SalMemo [nvarchar](2000)"
                        BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)
                    End If

                End If

            End If

            ' This line is reached only when every statement above has run without throwing, so
            ' True means the whole step completed.
            CheckTblStruc30 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds four integer columns, Grouping_h, Type_h, Type 1_h and Type 2_h, to the live, history
    ''' and DeletedPeriod transaction detail tables.
    ''' </summary>
    Private Function CheckTblStruc29() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc29 = False

            Dim sActVersion As String = 29
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Transaction Details"

            ' Only Grouping_h is looked up, and its absence triggers all four ADD statements for
            ' this table. If Grouping_h is present but Type_h is missing, nothing is added here.
            aryResults = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'Grouping_h'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "Grouping_h"

                ' LONG in Access and int in SQL Server both give a 32-bit integer column.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD COLUMN [Grouping_h] LONG;"
                Else
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD [Grouping_h] [int];"
                End If

                ' The four ADD statements run one after another. If one throws, the rest are
                ' skipped and the function returns False with that table only partly extended.
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Type_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD COLUMN [Type_h] LONG;"
                Else
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD [Type_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Type 1_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD COLUMN [Type 1_h] LONG;"
                Else
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD [Type 1_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Type 2_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD COLUMN [Type 2_h] LONG;"
                Else
                    sSql = "ALTER TABLE [Transaction Details] " &
                        "ADD [Type 2_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' The history detail table gets the same four columns, again gated only by the
            ' presence of Grouping_h.
            sCurrTable = "H Transaction Details"

            aryResults = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'Grouping_h'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "Grouping_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD COLUMN [Grouping_h] LONG;"
                Else
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD [Grouping_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Type_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD COLUMN [Type_h] LONG;"
                Else
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD [Type_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Type 1_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD COLUMN [Type 1_h] LONG;"
                Else
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD [Type 1_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Type 2_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD COLUMN [Type 2_h] LONG;"
                Else
                    sSql = "ALTER TABLE [H Transaction Details] " &
                        "ADD [Type 2_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' The DeletedPeriod detail table follows the same pattern, with its name concatenated
            ' into both the metadata filter and the DDL.
            sCurrTable = "H Transaction Details DeletedPeriod"

            aryResults = dtTemp.Select("TABLE_NAME = '" & sCurrTable & "' AND COLUMN_NAME = 'Grouping_h'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "Grouping_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD COLUMN [Grouping_h] LONG;"
                Else
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD [Grouping_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)


                sCurrField = "Type_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD COLUMN [Type_h] LONG;"
                Else
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD [Type_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)


                sCurrField = "Type 1_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD COLUMN [Type 1_h] LONG;"
                Else
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD [Type 1_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)


                sCurrField = "Type 2_h"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD COLUMN [Type 2_h] LONG;"
                Else
                    sSql = "ALTER TABLE [" & sCurrTable & "] " &
                        "ADD [Type 2_h] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)


            End If

            ' True is returned only after all three detail tables have been checked and, where
            ' needed, extended.
            CheckTblStruc29 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds two boolean columns to Employee. Bank Payment starts as false, and PayViaDTAEZAG is
    ''' forced to true for every existing employee.
    ''' </summary>
    Private Function CheckTblStruc28() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc28 = False

            Dim sActVersion As String = 28
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Employee"

            aryResults = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'Bank Payment'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then
                sCurrField = "Bank Payment"

                ' Access adds a nullable BIT with default 0. SQL Server needs NOT NULL with a
                ' default, because a NOT NULL column can only be added to a table that already has
                ' rows when a default fills them.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [Bank Payment] BIT DEFAULT 0 NULL;"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [Bank Payment] [bit] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            aryResults = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'PayViaDTAEZAG'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then
                sCurrField = "PayViaDTAEZAG"

                ' The two engines get different defaults, 1 in Access and -1 in SQL Server. Access
                ' stores true as -1, and SQL Server converts any nonzero value written to a bit
                ' column to 1, so both defaults mean true.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [PayViaDTAEZAG] BIT DEFAULT 1 NULL;"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [PayViaDTAEZAG] [bit] NOT NULL DEFAULT -1;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                ' This UPDATE runs only right after the column was added. It sets every existing
                ' Employee row to true, whatever value each engine's ADD gave to rows that were
                ' already there.
                sSql = "UPDATE [Employee] SET PayViaDTAEZAG = -1"
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            CheckTblStruc28 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds PC Nr, BC Nr, BA Nr and Bank Payment to Salary Info. The presence of PC Nr alone
    ''' decides whether all four columns are added.
    ''' </summary>
    Private Function CheckTblStruc27() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc27 = False

            Dim sActVersion As String = 27
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Salary Info"

            aryResults = dtTemp.Select("TABLE_NAME = 'Salary Info' AND COLUMN_NAME = 'PC Nr'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                'Add Column 'PC Nr'
                sCurrField = "PC Nr"

                ' The text widths are kept equal across engines: TEXT(20) matches nvarchar(20) and
                ' TEXT(24) matches nvarchar(24). BC Nr uses LONG in Access and int in SQL Server.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD COLUMN [PC Nr] TEXT(20);"
                Else
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD [PC Nr] [nvarchar](20);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "BC Nr"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD COLUMN [BC Nr] LONG;"
                Else
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD [BC Nr] [int];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                'Add Column 'BA Nr'
                sCurrField = "BA Nr"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD COLUMN [BA Nr] TEXT(24);"
                Else
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD [BA Nr] [nvarchar](24);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Bank Payment"

                ' This uses the same nullable-versus-NOT NULL split as the Employee Bank Payment
                ' column, so existing Salary Info rows start as false on SQL Server.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD COLUMN [Bank Payment] BIT DEFAULT 0 NULL;"
                Else
                    sSql = "ALTER TABLE [Salary Info] " &
                        "ADD [Bank Payment] [bit] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            CheckTblStruc27 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a 40-character BA Nr column to Employee. This is wider than the 24 characters given to
    ''' BA Nr in Salary Info.
    ''' </summary>
    Private Function CheckTblStruc26() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc26 = False

            Dim sActVersion As String = 26
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Employee"

            'Add Column 'BA Nr'
            aryResults = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'BA Nr'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "BA Nr"

                ' TEXT(40) in Access and nvarchar(40) in SQL Server give the same width on both
                ' engines.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [BA Nr] TEXT(40);"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [BA Nr] [nvarchar](40);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            CheckTblStruc26 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds a five-character UnitText column to Salary Types when the metadata has no such column.
    ''' </summary>
    Private Function CheckTblStruc25() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc25 = False

            Dim sActVersion As String = 25
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Salary Types"

            'Add Column 'UnitText'
            aryResults = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'UnitText'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "UnitText"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Types] " &
                        "ADD COLUMN [UnitText] TEXT(5);"
                Else
                    sSql = "ALTER TABLE [Salary Types] " &
                        "ADD [UnitText] [nvarchar](5);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' As in the other steps, True is reached only when the metadata lookup and any ADD
            ' have completed without throwing.
            CheckTblStruc25 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds Aufrechnung, a double or float column, and Hour, a boolean defaulting to false, to
    ''' Salary Types. The presence of Aufrechnung alone decides whether both columns are added.
    ''' </summary>
    Private Function CheckTblStruc23() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc23 = False

            Dim sActVersion As String = 23
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Salary Types"

            aryResults = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Aufrechnung'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "Aufrechnung"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Types] " &
                        "ADD COLUMN [Aufrechnung] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [Salary Types] " &
                        "ADD [Aufrechnung] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Hour"

                ' Hour follows the same boolean pattern as Bank Payment: nullable with default 0
                ' in Access, NOT NULL DEFAULT 0 in SQL Server.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Salary Types] " &
                        "ADD COLUMN [Hour] BIT DEFAULT 0 NULL;"
                Else
                    sSql = "ALTER TABLE [Salary Types] " &
                        "ADD [Hour] [bit] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            CheckTblStruc23 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Resizes Employee.Empzipc to ten characters. Because the column carries the EmpzipcKey index,
    ''' the index is dropped before the resize and rebuilt afterwards.
    ''' </summary>
    Private Function CheckTblStruc22() As Boolean
        Dim bExists As Boolean
        Dim nCharacterMaxLen As Integer

        Try

            CheckTblStruc22 = False

            Dim sActVersion As String = 22
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Employee"

            ' nCharacterMaxLen stays 0 when Empzipc is not in the metadata, so that case also
            ' counts as a mismatch and goes on to the resize. If the recorded length is DBNull,
            ' the implicit conversion to Integer throws, and the function returns False.
            aryResults = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'Empzipc'")
            If aryResults.Length > 0 Then
                nCharacterMaxLen = aryResults(0)("CHARACTER_MAXIMUM_LENGTH")
            End If

            'Modify Column 'Empzipc'
            bExists = (nCharacterMaxLen = 10)

            ' Any recorded length other than 10 leads to the rebuild. For example, a length of 8
            ' gives 8 = 10 → False, so the index is dropped, the column is altered and the index
            ' is recreated.
            If Not bExists Then

                sCurrField = "EmpzipcKey"

                ' The index must go first because both engines refuse to change the type of a
                ' column that an index still covers. This DROP INDEX form is sent unchanged to
                ' both engines.
                sSql = "DROP INDEX EmpzipcKey ON [Employee]"
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                ' ALTER COLUMN changes the width in place, keeping existing zip code values in the
                ' same column.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ALTER COLUMN [Empzipc] TEXT(10);"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ALTER COLUMN [Empzipc] [NVARCHAR](10);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                ' The index is rebuilt under the same name EmpzipcKey. The SQL Server form places
                ' it as a nonclustered index on the PRIMARY filegroup, while Access uses a plain
                ' CREATE INDEX.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "CREATE INDEX EmpzipcKey ON [Employee] (Empzipc) "
                Else
                    sSql = "CREATE NONCLUSTERED INDEX EmpzipcKey ON [Employee] (Empzipc) ON [PRIMARY]"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            CheckTblStruc22 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds four numeric columns to Summary Header: ALV2_L, ALV2_B, AHV Freibetrag and NAHV
    ''' Pflichtig. The presence of ALV2_L alone decides whether all four are added.
    ''' </summary>
    Private Function CheckTblStruc21() As Boolean
        Dim bExists As Boolean

        Try

            CheckTblStruc21 = False

            Dim sActVersion As String = 21
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Summary Header"

            aryResults = dtTemp.Select("TABLE_NAME = 'Summary Header' AND COLUMN_NAME = 'ALV2_L'")
            bExists = (aryResults.Length > 0)

            If Not bExists Then

                sCurrField = "ALV2_L"

                ' Every column in this step is DOUBLE in Access and float in SQL Server, matching
                ' the other amount columns added in this file.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD COLUMN [ALV2_L] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD [ALV2_L] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "ALV2_B"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD COLUMN [ALV2_B] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD [ALV2_B] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "AHV Freibetrag"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD COLUMN [AHV Freibetrag] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD [AHV Freibetrag] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "NAHV Pflichtig"

                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD COLUMN [NAHV Pflichtig] DOUBLE;"
                Else
                    sSql = "ALTER TABLE [Summary Header] " &
                        "ADD [NAHV Pflichtig] [float];"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)


            End If

            ' True means that either ALV2_L already existed or all four ADD statements ran without
            ' an exception.
            CheckTblStruc21 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds Employee.EmpNationality as a three-character column. It copies the values out to a
    ''' temporary Dummy column, drops and recreates the original with the new size, copies the
    ''' values back, and then drops Dummy.
    ''' </summary>
    Private Function CheckTblStruc20() As Boolean
        Dim bExists As Boolean
        Dim nCharacterMaxLen As Integer

        Try

            CheckTblStruc20 = False

            Dim sActVersion As String = 20
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Employee"

            'Recreate Column 'EmpNationality'

            aryResults = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpNationality'")
            ' As in the zip code step, a missing metadata row leaves the length at 0 and so
            ' triggers the rebuild.
            If aryResults.Length > 0 Then
                nCharacterMaxLen = aryResults(0)("CHARACTER_MAXIMUM_LENGTH")
            End If

            ' The rebuild runs whenever the recorded length is not 3. For example, a recorded
            ' length of 50 gives 50 = 3 → False.
            bExists = (nCharacterMaxLen = 3)

            If Not bExists Then

                sCurrField = "Dummy"

                ' Dummy is created with the target width of three characters, so the values are
                ' held at the new size while the original column is dropped.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [Dummy] TEXT(3);"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [Dummy] [nvarchar](3);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Dummy"

                ' Access needs UPDATE DISTINCTROW syntax here, which SQL Server does not accept,
                ' so the copy statement differs per engine. Both forms copy every row's
                ' nationality into Dummy.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "UPDATE DISTINCTROW Employee SET Employee.Dummy = Employee.EmpNationality;"
                Else
                    sSql = "UPDATE Employee SET Employee.Dummy = Employee.EmpNationality;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "EmpNationality"

                ' EmpNationality can only be dropped after the copy above has finished, or its
                ' values would be lost. The same DROP COLUMN text works on both engines.
                sSql = "ALTER TABLE [Employee] " &
                    "DROP COLUMN [EmpNationality];"
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "EmpNationality"

                ' The column is recreated under its original name, so code that reads
                ' EmpNationality keeps working after the rebuild.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [EmpNationality] TEXT(3);"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [EmpNationality] [nvarchar](3);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "EmpNationality"

                ' The values held in Dummy are written back into the new EmpNationality column,
                ' using the same DISTINCTROW split as the first copy.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "UPDATE DISTINCTROW Employee SET Employee.EmpNationality = Employee.Dummy;"
                Else
                    sSql = "UPDATE Employee SET Employee.EmpNationality = Employee.Dummy;"
                End If
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Dummy"

                ' Dummy is dropped last, leaving the Employee table with no temporary column once
                ' the step succeeds.
                sSql = "ALTER TABLE [Employee] " &
                    "DROP COLUMN [Dummy];"

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            CheckTblStruc20 = True

        Catch excep As Exception

        End Try

    End Function

    ''' <summary>
    ''' Rebuilds Employee.EmpBank as a 50-character column using the same Dummy copy-out, drop,
    ''' recreate and copy-back sequence as the EmpNationality step.
    ''' </summary>
    Private Function CheckTblStruc19() As Boolean
        Dim bExists As Boolean
        Dim nCharacterMaxLen As Integer

        Try

            CheckTblStruc19 = False

            Dim sActVersion As String = 19
            Dim sCurrTable As String
            Dim sCurrField As String
            Dim sSql As String
            Dim aryResults() As DataRow

            sCurrTable = "Employee"

            'Modify Column 'EmpBank'
            aryResults = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpBank'")
            ' A missing EmpBank row leaves nCharacterMaxLen at 0, which differs from 50, so the
            ' rebuild runs in that case too.
            If aryResults.Length > 0 Then
                nCharacterMaxLen = aryResults(0)("CHARACTER_MAXIMUM_LENGTH")
            End If

            ' Only an exact recorded length of 50 skips the rebuild. A length of 30 gives 30 = 50
            ' → False, and the column is rebuilt at 50.
            bExists = (nCharacterMaxLen = 50)

            If Not bExists Then

                sCurrField = "Text"

                ' The Dummy column is created at the target width of 50 characters to hold the
                ' bank values during the rebuild.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [Dummy] TEXT(50);"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [Dummy] [nvarchar](50);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Dummy"

                ' Every row's EmpBank value is copied into Dummy before the original column is
                ' dropped, using DISTINCTROW only for Access.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "UPDATE DISTINCTROW Employee SET Employee.Dummy = Employee.EmpBank;"
                Else
                    sSql = "UPDATE Employee SET Employee.Dummy = Employee.EmpBank;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "EmpBank"

                ' Dropping EmpBank is safe only because Dummy now holds its values. Running this
                ' DROP before the copy would lose the data.
                sSql = "ALTER TABLE [Employee] " &
                    "DROP COLUMN [EmpBank];"
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "EmpBank"

                ' EmpBank is added back under its original name at the target width on both
                ' engines.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD COLUMN [EmpBank] TEXT(50);"
                Else
                    sSql = "ALTER TABLE [Employee] " &
                        "ADD [EmpBank] [nvarchar](50);"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "EmpBank"

                ' The saved values are copied back from Dummy into the new EmpBank column.
                If g_nDatabaseType = DatabaseType.Access Then
                    sSql = "UPDATE DISTINCTROW Employee SET Employee.EmpBank = Employee.Dummy;"
                Else
                    sSql = "UPDATE Employee SET Employee.EmpBank = Employee.Dummy;"
                End If

                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

                sCurrField = "Dummy"

                ' Removing Dummy returns Employee to its normal column set. If any earlier
                ' statement threw, this drop is skipped and Dummy stays in the table.
                sSql = "ALTER TABLE [Employee] " &
                    "DROP COLUMN [Dummy];"
                BLLDF.ExecuteSQL(DatabaseAccess.SQLexecute, sSql)

            End If

            ' True is reached only after EmpBank already had length 50 or the whole rebuild
            ' sequence ran without an exception.
            CheckTblStruc19 = True

        Catch excep As Exception

        End Try

    End Function

End Class
