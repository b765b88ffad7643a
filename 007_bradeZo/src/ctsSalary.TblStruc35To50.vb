' Brings an existing salary database up to a set of numbered schema levels, each private
' CheckTblStrucNN function applying one level's column, index or data change. Most steps first
' look in dtTemp for column metadata (TABLE_NAME, COLUMN_NAME, CHARACTER_MAXIMUM_LENGTH,
' DATA_TYPE) or in SchemaTable for index metadata (TABLE_NAME, INDEX_NAME). They issue DDL through
' BLLDF.ExecuteSQL(ADO, ...) only when those tables show the change is missing, so a step whose
' change already landed does nothing when repeated. g_nDatabaseType picks between the DAO dialect
' (ADD COLUMN, TEXT, DOUBLE, LONG) and the other dialect (ADD, nvarchar, float, int, NONCLUSTERED
' ... ON [PRIMARY]). Each function returns True only when its whole body ran; any exception is
' swallowed, leaves the result False and skips the rest of that step.
Option Strict Off
Option Explicit On

Imports vallaTro.DatabaseFunctionBL
Imports melraNo.innGlobal
Imports melraNo.PublicFunctions
Imports melraNo.PublicVariables
Imports quanoNex.CreateutField
Imports System.Data.SqlClient

Partial Public Class ctsSalary

    '...Type of the Database Plus or mivelor

    'The following instances are used to update the DB

    Private Function CheckTblStruc50() As Boolean
        ' Level 50 gives three transaction-detail tables an optional 50-character Remarks column,
        ' testing and altering each table separately.
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' The function name doubles as the return variable; the Catch never assigns it, so any
            ' exception below leaves this False as the result.
            CheckTblStruc50 = False

            SQL = "50"

            TableName = "Transaction Details"
            ' DataTable.Select returns the snapshot rows matching the filter; an empty array means
            ' Remarks was not listed for this table when dtTemp was filled.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Remarks" & "'")

            ' The only case is Length <= 0, so a table that already has Remarks falls through with
            ' no DDL.
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "Remarks"
                    'Add the Remarks Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN [" & FieldName & "] " & "TEXT(50);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD [" & FieldName & "] " & "[nvarchar](50);"
                    End If
                    ' The connection is always ADO; only the statement text varies with
                    ' g_nDatabaseType. If this ALTER throws, the Catch also skips both history
                    ' tables below.
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            ' Each table is checked on its own, so a database where only some of the three tables
            ' have Remarks gets just the missing ones.
            TableName = "H Transaction Details"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Remarks" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "Remarks"
                    'Add the Remarks Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN [" & FieldName & "] " & "TEXT(50);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD [" & FieldName & "] " & "[nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select


            'Period deleted
            TableName = "H Transaction Details DeletedPeriod"
            ' Third and last table of this level; its lookup runs only when both earlier tables
            ' passed without error.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Remarks" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "Remarks"
                    'Add the Remarks Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN [" & FieldName & "] " & "TEXT(50);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD [" & FieldName & "] " & "[nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            ' Reached only when all three lookups and any ALTERs issued for them succeeded.
            CheckTblStruc50 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function


    Private Function CheckTblStruc49() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 49 adds a VAT allowed bit flag to Salary Types when dtTemp does not list it.
            CheckTblStruc49 = False

            SQL = "49"

            TableName = "Salary Types"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "VAT allowed" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "VAT allowed"
                    'Add the VAT allowed Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        ' In the non-DAO dialect the column is NOT NULL with DEFAULT 0, so every
                        ' existing row receives 0 as the column is added; the DAO form declares it
                        ' nullable.
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc49 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc48() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim iFieldSize As Object
        Dim DataRowArray() As DataRow

        Try

            ' Level 48 changes Employees Children in three ordered parts: swaps the
            ' EmpnumSalaryKey index for EmpnumChildNameKey, adds an Ausbildungszulage date column,
            ' then widens ChildName to 100 characters.
            CheckTblStruc48 = False

            SQL = "48"

            'Change Table Employees Children, replace the index EmpnumSalaryKey by an index on ChildName
            TableName = "Employees Children"
            ' Index existence comes from SchemaTable, the index snapshot, not from dtTemp, which
            ' only lists columns.
            DataRowArray = SchemaTable.Select("TABLE_NAME = '" & TableName & "' AND " & "INDEX_NAME = '" & "EmpnumSalaryKey" & "'")

            Select Case DataRowArray.Length
                Case Is > 0
                    FieldName = "EmpnumSalaryKey"

                    'Drop the index
                    SQL = "DROP INDEX " & FieldName & " ON [Employees Children]"
                    ' The old index is dropped before its replacement is created; if the DROP
                    ' throws, none of the later parts of this level run.
                    BLLDF.ExecuteSQL(ADO, SQL)

                    If g_nDatabaseType = DAO Then
                        ' This first EmpnumChildNameKey covers ChildName alone; the widening block
                        ' below may rebuild it on two columns.
                        SQL = "CREATE INDEX EmpnumChildNameKey ON [Employees Children] (ChildName) "
                    Else
                        SQL = "CREATE NONCLUSTERED INDEX EmpnumChildNameKey ON [Employees Children] " & "(ChildName) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
                    ' bExist records that EmpnumChildNameKey now exists, which SchemaTable, filled
                    ' before this call, cannot show.
                    bExist = True

            End Select

            ' This check does not depend on the index swap above and runs whether or not the swap
            ' happened.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Ausbildungszulage" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "Ausbildungszulage"
                    'Add the Ausbildungszulage Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] DATETIME;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            ' iSize stays 0 when ChildName is absent from dtTemp; 0 still counts as below 100 and
            ' sends the step into the resize block.
            Dim iSize As Integer = 0
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "ChildName" & "'")
            If DataRowArray.Length > 0 Then
                ' CInt on a DBNull length throws, and the Catch turns that into a False result for
                ' the whole step.
                iSize = CInt(DataRowArray(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Worked cases: a ChildName of length 50 gives 50 < 100 and is widened; a length of
            ' 100 or more skips the block entirely.
            Select Case iSize
                Case Is < 100
                    FieldName = "EmpnumChildNameKey"

                    Dim blnExists As Boolean = False
                    DataRowArray = SchemaTable.Select("TABLE_NAME = '" & TableName & "' AND " & "INDEX_NAME = '" & "EmpnumChildNameKey" & "'")
                    ' blnExists reflects the snapshot, or an EmpnumChildNameKey created
                    ' earlier in this call.
                    blnExists = DataRowArray.Length > 0 OrElse bExist

                    If blnExists = True Then
                        'Drop the index
                        SQL = "DROP INDEX [" & FieldName & "] ON [" & TableName & "]"
                        ' Dropping first keeps the CREATE below from colliding with an index of
                        ' the same name.
                        BLLDF.ExecuteSQL(ADO, SQL)
                    End If

                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ALTER COLUMN " & "[ChildName] TEXT(100);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ALTER COLUMN " & "[ChildName] [NVARCHAR](100);"
                    End If
                    ' Both dialects set the length to exactly 100 characters.
                    BLLDF.ExecuteSQL(ADO, SQL)

                    ' When no EmpnumChildNameKey existed before, none is created here, so the
                    ' column is widened and left without that index.
                    If blnExists = True Then
                        'Create the index
                        If g_nDatabaseType = DAO Then
                            SQL = "CREATE INDEX [" & FieldName & "] ON [" & TableName & "] ([Empnum], [ChildName])"
                        Else
                            ' The rebuilt index has two key columns, Empnum then ChildName, unlike
                            ' the single-column index created at the start of this step.
                            SQL = "CREATE NONCLUSTERED INDEX [" & FieldName & "] ON [" & TableName & "] " & "([Empnum], [ChildName]) ON [PRIMARY]"
                        End If
                        BLLDF.ExecuteSQL(ADO, SQL)
                    End If

            End Select

            ' Only reached if the index swap, the date column and the resize all completed or were
            ' skipped without error.
            CheckTblStruc48 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc47() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim iFieldType As Integer
        Dim DataRowArray() As DataRow

        Try

            ' Level 47 makes sure Salary Types has a floating-point SalaryBaseAmount column,
            ' adding it when missing and retyping it when the snapshot reports DATA_TYPE 3.
            CheckTblStruc47 = False

            SQL = "47"

            'Change Salary Types, add SalaryBaseAmount
            TableName = "Salary Types"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "SalaryBaseAmount" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "SalaryBasePercent"
                    'Add the Field SalaryBaseAmount
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[SalaryBaseAmount] DOUBLE;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[SalaryBaseAmount] [float];"
                    End If
                    ' On failure of this ADD, the retype check below is skipped and the step
                    ' returns False.
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            ' This second lookup reads the same snapshot, so a column added just above is not in
            ' it; iFieldType then stays 0 and no retype happens in this call.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "SalaryBaseAmount" & "'")

            If DataRowArray.Length > 0 Then
                iFieldType = CInt(DataRowArray(0).Item("DATA_TYPE"))
            End If

            'Change SalaryBaseAmount-Field to double
            Select Case iFieldType
                ' Only the exact code 3 triggers the ALTER; any other code, including the 0 left
                ' for a missing row, leaves the column as it is.
                Case Is = 3
                    'Change the fields Type
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ALTER COLUMN [SalaryBaseAmount] DOUBLE;"
                    Else
                        ' The non-DAO statement qualifies the table with dbo., unlike the ADD
                        ' earlier in this step.
                        SQL = "ALTER TABLE dbo.[" & TableName & "] ALTER COLUMN [SalaryBaseAmount] " & "[float];"
                    End If

                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc47 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc46() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim iFieldType As Integer
        Dim DataRowArray() As DataRow

        Try

            ' Level 46 mirrors level 47 for SalaryBasePercent: add it as float when missing,
            ' retype it when the snapshot reports DATA_TYPE 3.
            CheckTblStruc46 = False

            SQL = "46"

            'Change Salary Types, add SalaryBasePercent
            TableName = "Salary Types"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "SalaryBasePercent" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "SalaryBasePercent"
                    'Add the Field SalaryBasePercent
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[SalaryBasePercent] DOUBLE;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[SalaryBasePercent] [float];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            ' dtTemp is not refreshed by the ADD above, so a column added in this call leaves
            ' iFieldType at its default 0.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "SalaryBasePercent" & "'")

            If DataRowArray.Length > 0 Then
                iFieldType = CInt(DataRowArray(0).Item("DATA_TYPE"))
            End If

            'Change SalaryBasePercent-Field to double
            Select Case iFieldType
                ' Same rule as level 47: code 3 alone causes the retype, every other value is left
                ' alone.
                Case Is = 3
                    'Change the fields Type
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ALTER COLUMN [SalaryBasePercent] DOUBLE;"
                    Else
                        SQL = "ALTER TABLE dbo.[" & TableName & "] ALTER COLUMN [SalaryBasePercent] " & "[float];"
                    End If

                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc46 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblSTruc45() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 45 removes BankBC from Salary Info; it is the one step here that drops a
            ' column, and the DROP COLUMN text is the same for both dialects.
            CheckTblSTruc45 = False

            SQL = "45"

            'Change Table Salary Info, delete column BankBC
            TableName = "Salary Info"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "BankBC" & "'")

            Select Case DataRowArray.Length
                ' Unlike the add steps, this branch fires on Length > 0, so the DROP runs only
                ' while the column is still listed.
                Case Is > 0
                    FieldName = "BankBC"
                    'Delete the Field BankBC
                    SQL = "ALTER TABLE [" & TableName & "] DROP COLUMN [" & FieldName & "];"
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblSTruc45 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc44() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 44 adds an integer BranchID to TempSalWiz1 when dtTemp does not list it.
            CheckTblStruc44 = False

            SQL = "44"

            TableName = "TempSalWiz1"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "BranchID" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "BranchID"
                    'Add the Branch Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] INTEGER;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [int];"
                    End If
                    ' A failure here leaves the result False; the level's only statement is this
                    ' ALTER.
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc44 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc43() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 43 adds an integer BranchID to Salary Info.
            CheckTblStruc43 = False

            SQL = "43"
            'Salary Info
            TableName = "SalaryInfo"
            ' The lookup and both ALTER statements name Salary Info directly rather than going
            ' through TableName.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & "Salary Info" & "' AND " & "COLUMN_NAME = '" & "BranchID" & "'")

            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "BranchID"
                    'Add the Branch Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [Salary Info] ADD COLUMN " & "[" & FieldName & "] INTEGER;"
                    Else
                        SQL = "ALTER TABLE [Salary Info] ADD " & "[" & FieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc43 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc42() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 42 adds an integer EmpBranchID to Employee.
            CheckTblStruc42 = False

            SQL = "42"
            'Employee
            TableName = "Employee"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "EmpBranchID" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "EmpBranchID"
                    'Add the Branch Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] INTEGER;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select


            CheckTblStruc42 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc41() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 41 adds an integer EBranchID to TempSalWiz1, the same table level 44 extends
            ' with BranchID.
            CheckTblStruc41 = False

            SQL = "41"
            'TempSalWiz1
            TableName = "TempSalWiz1"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "EBranchID" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "EBranchID"
                    'Add the Branch Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] INTEGER;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select


            CheckTblStruc41 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function


    Private Function CheckTblStruc40() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 40 adds six Employee fields: a two-character Canton, three one-character
            ' tariff groups, an integer Children count and a one-character Church Tax value.
            CheckTblStruc40 = False

            SQL = "40"
            'Employee
            TableName = "Employee"
            ' Only Canton is looked up; its presence is taken to mean all six fields exist, so the
            ' five later ALTERs run only together with the Canton ALTER.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Canton" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    'Add the Field Canton
                    FieldName = "Canton"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] TEXT(2);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [nvarchar](2);"
                    End If
                    ' The six ALTERs run in this order; if one throws, the fields after it are not
                    ' added and the step returns False.
                    BLLDF.ExecuteSQL(ADO, SQL)

                    'Add the Field Tariff Group
                    FieldName = "Tariff Group"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] TEXT(1);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [nvarchar](1);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    'Add the Field Tariff Group2
                    FieldName = "Tariff Group2"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] TEXT(1);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [nvarchar](1);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    'Add the Field Tariff Group3
                    FieldName = "Tariff Group3"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] TEXT(1);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [nvarchar](1);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
                    'Add the Field Children
                    FieldName = "Children"
                    If g_nDatabaseType = DAO Then
                        ' LONG in the DAO dialect and int in the other both give a 32-bit integer
                        ' column.
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] LONG;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
                    'Add the Field Church Tax
                    FieldName = "Church Tax"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] TEXT(1);"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [nvarchar](1);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc40 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc39() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 39 adds an integer Year column to Salary Info and makes sure a YearKey index
            ' on it exists.
            CheckTblStruc39 = False

            SQL = "39"
            'Salary Info
            TableName = "Salary Info"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Year" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "Year"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] LONG;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
                    If g_nDatabaseType = DAO Then
                        ' The DAO form makes YearKey unique and primary; the other dialect creates
                        ' a plain nonclustered index with no uniqueness constraint.
                        SQL = "CREATE UNIQUE INDEX YearKey ON [Salary Info] (Year) WITH PRIMARY"
                    Else
                        SQL = "CREATE NONCLUSTERED INDEX YearKey ON [Salary Info] " & "(Year) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
                    ' bExist tells the index check below that YearKey was just created in this
                    ' call.
                    bExist = True
            End Select

            'Add the index
            DataRowArray = SchemaTable.Select("TABLE_NAME = '" & TableName & "' AND " & "INDEX_NAME = '" & "YearKey" & "'")
            ' SchemaTable is the snapshot from before this step, so a YearKey created in the
            ' branch above is tracked through bExist.
            Select Case If(bExist, 1, DataRowArray.Length)
                ' Reached only when the index is neither in the snapshot nor created above, for
                ' example when Year already existed but YearKey did not.
                Case Is <= 0
                    If g_nDatabaseType = DAO Then
                        SQL = "CREATE UNIQUE INDEX YearKey ON [Salary Info] (Year) WITH PRIMARY"
                    Else
                        SQL = "CREATE NONCLUSTERED INDEX YearKey ON [Salary Info] " & "(Year) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            ' True here means Year and YearKey were either found or created without error.
            CheckTblStruc39 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function


    Private Function CheckTblStruc38() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 38 adds an Inactive bit flag to Employee, defaulting to 0.
            CheckTblStruc38 = False

            SQL = "38"
            'Employee
            TableName = "Employee"
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Inactive" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "Inactive"
                    'Add the Inactive Field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        ' NOT NULL with DEFAULT 0 fills every existing Employee row with 0 as the
                        ' column is added.
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select


            CheckTblStruc38 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc37() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim DataRowArray() As DataRow

        Try

            ' Level 37 adds ten bit flags, EmpCheck1 through EmpCheck10, to Employee.
            CheckTblStruc37 = False

            SQL = "37"
            'Employee
            TableName = "Employee"
            ' Only EmpCheck1 is looked up; if it is listed, all ten flags are assumed present and
            ' nothing runs.
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "EmpCheck1" & "'")
            Select Case DataRowArray.Length
                Case Is <= 0
                    FieldName = "EmpCheck1"
                    'Add the EmpCheck Fields 1...
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        ' As with Inactive, the non-DAO NOT NULL DEFAULT 0 form gives existing
                        ' rows the value 0.
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    ' The ten ALTERs run in numeric order, so an error on one leaves the later
                    ' flags unadded and the step False.
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck2"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck3"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck4"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck5"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck6"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck7"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck8"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck9"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    FieldName = "EmpCheck10"
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [" & TableName & "] ADD COLUMN " & "[" & FieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        SQL = "ALTER TABLE [" & TableName & "] ADD " & "[" & FieldName & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

            End Select

            CheckTblStruc37 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc36() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim iFieldSize As Object
        Dim DataRowArray() As DataRow

        Try

            ' Level 36 sets Annual Table.Empname to exactly 50 characters, dropping and recreating
            ' EmpnameKey around the change.
            CheckTblStruc36 = False

            SQL = "36"
            'Annual Table
            TableName = "Annual Table"

            ' iSize stays 0 when Empname is not found in dtTemp.
            Dim iSize As Integer = 0
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Empname" & "'")
            If DataRowArray.Length > 0 Then
                iSize = CInt(DataRowArray(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            ' Any length other than 50 triggers the rebuild: 30 is widened to 50, 80 is shortened
            ' to 50, and 0 sends an ALTER for a column that was not listed, which throws and
            ' leaves the result False.
            Select Case iSize
                Case Is <> 50
                    DataRowArray = SchemaTable.Select("TABLE_NAME = '" & TableName & "' AND " & "INDEX_NAME = '" & "EmpnameKey" & "'")

                    If DataRowArray.Length > 0 Then
                        FieldName = "Empname"

                        'Drop the index
                        SQL = "DROP INDEX EmpnameKey ON [Annual Table]"
                        ' The index is removed first because it is recreated under the same name
                        ' below; left in place, the CREATE would collide with it.
                        BLLDF.ExecuteSQL(ADO, SQL)
                    End If

                    'ALTER the name length field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [Annual Table] ALTER COLUMN " & "[Empname] TEXT(50);"
                    Else
                        SQL = "ALTER TABLE [Annual Table] ALTER COLUMN " & "[Empname] [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    If g_nDatabaseType = DAO Then
                        SQL = "CREATE INDEX EmpnameKey ON [Annual Table] (Empname) "
                    Else
                        SQL = "CREATE NONCLUSTERED INDEX EmpnameKey ON [Annual Table] " & "(Empname) ON [PRIMARY]"
                    End If
                    ' EmpnameKey is created whether or not it existed before, so a table that
                    ' never had the index gains one here.
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc36 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function


    Private Function CheckTblStruc35() As Boolean
        Dim SQL As String
        Dim FieldName As String
        Dim TableName As String
        Dim bExist As Boolean
        Dim bFieldExist As Short
        Dim iFieldSize As Object
        Dim DataRowArray() As DataRow

        Try

            ' Level 35 applies the same Empname resize to 50 characters and EmpnameKey rebuild to
            ' Employee.
            CheckTblStruc35 = False

            SQL = "35"
            'Employee
            TableName = "Employee"

            Dim iSize As Integer = 0
            DataRowArray = dtTemp.Select("TABLE_NAME = '" & TableName & "' AND " & "COLUMN_NAME = '" & "Empname" & "'")
            If DataRowArray.Length > 0 Then
                ' A DBNull length makes CInt throw, ending the step with False before any DDL.
                iSize = CInt(DataRowArray(0).Item("CHARACTER_MAXIMUM_LENGTH"))
            End If

            Select Case iSize
                Case Is <> 50
                    DataRowArray = SchemaTable.Select("TABLE_NAME = '" & TableName & "' AND " & "INDEX_NAME = '" & "EmpnameKey" & "'")

                    If DataRowArray.Length > 0 Then
                        FieldName = "Empname"

                        'Drop the index
                        SQL = "DROP INDEX EmpnameKey ON Employee"
                        ' Dropped before the ALTER so the CREATE at the end of this branch does
                        ' not collide with an existing EmpnameKey.
                        BLLDF.ExecuteSQL(ADO, SQL)
                    End If

                    'ALTER the name length field
                    If g_nDatabaseType = DAO Then
                        SQL = "ALTER TABLE [Employee] ALTER COLUMN " & "[Empname] TEXT(50);"
                    Else
                        SQL = "ALTER TABLE [Employee] ALTER COLUMN " & "[Empname] [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(ADO, SQL)

                    'Add the index
                    If g_nDatabaseType = DAO Then
                        SQL = "CREATE INDEX EmpnameKey ON Employee (Empname) "
                    Else
                        SQL = "CREATE NONCLUSTERED INDEX EmpnameKey ON Employee " & "(Empname) ON [PRIMARY]"
                    End If
                    ' As in level 36, the index is created even if none existed before the resize.
                    BLLDF.ExecuteSQL(ADO, SQL)
            End Select

            CheckTblStruc35 = True

        Catch exc As Exception
            'NOTHING - SOME ERROR OCCURED

        End Try

    End Function

    Private Function CheckTblStruc24() As Boolean
        Dim bResult As Boolean
        Dim iCount, lCount As Integer
        Dim lstDataView1, lstDataView2 As DataView
        Dim SQL As String
        Dim TableName As String
        Dim clsStructure As CreateutField
        Dim fieldName As String

        Try

            ' Level 24 seeds the Salary Info table reached through ADO with the row for company
            ' lCompanyNr1 read through DAO, but only while the ADO table is empty.
            CheckTblStruc24 = False

            SQL = "24"

            TableName = "Salary Info"

            'Check if the DB table <SalaryInfo> exists
            bResult = BLLDF.TableExists(DAO, "Salary Info")
            ' A missing table counts as success: there is nothing to copy, so the step reports
            ' True at once.
            If bResult = False Then
                CheckTblStruc24 = True
                Exit Function
            End If

            SQL = "SELECT * FROM [Salary Info]"
            ' All ADO rows are loaded only to test for emptiness and to supply the column list
            ' used below.
            lstDataView1 = BLLDF.ExecuteDataTable(ADO, SQL).DefaultView

            'Copy the data only if the table is still empty
            If Not (lstDataView1.Count > 0) Then

                ' lCompanyNr1 is concatenated into the WHERE clause as it stands.
                SQL = "SELECT * FROM [Salary Info] WHERE Nr = " & lCompanyNr1
                lstDataView2 = BLLDF.ExecuteDataTable(DAO, SQL).DefaultView

                ' Only the first matching row, Item(0), is copied even if several rows match.
                If (lstDataView2.Count > 0) Then

                    'Create the field
                    clsStructure = New CreateutField(g_nDatabaseType, "")

                    ' Columns come from the ADO table's shape; each name must also exist in the
                    ' DAO row, otherwise Item(fieldName) throws and the copy ends with a False
                    ' result.
                    lCount = lstDataView1.Table.Columns.Count
                    For iCount = 0 To lCount - 1
                        'Get the field name
                        fieldName = lstDataView1.Table.Columns(iCount).ColumnName.ToString

                        ' Every value is passed as text via ToString, so a DBNull becomes an empty
                        ' string; each name and value pair is registered on clsStructure together
                        ' with SQL_INSERT.
                        clsStructure.SetSQLFields(fieldName, lstDataView2.Item(0).Item(fieldName).ToString, SQL_INSERT)

                    Next iCount

                    'Create the data array
                    arrField = Nothing
                    ' arrField is class-level state rather than a local; it is cleared and then
                    ' refilled from clsStructure before AddData reads it.
                    arrField = clsStructure.GetSQLFields

                    ' The insert goes to the ADO side, so the copied row lands in the table that
                    ' was just found empty.
                    BLLDF.AddData(ADO, arrField, "Salary Info")

                End If
                lstDataView2 = Nothing

            End If

            lstDataView1 = Nothing
            ' Also returned True when the ADO table already had rows or no DAO row matched; in
            ' both cases nothing is written.
            CheckTblStruc24 = True

        Catch exc As Exception
        End Try
    End Function

End Class
