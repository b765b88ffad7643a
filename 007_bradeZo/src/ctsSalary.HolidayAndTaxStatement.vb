' Brings an existing payroll database up to the expected schema and reference data, one routine
' per table or group of columns. Each routine reads column metadata from the schema rows in dtTemp
' (or SchemaTable), issues an ALTER, DROP, CREATE, DELETE or insert only where something is
' missing or different, and sends every statement through BLLDF with connection argument 1.
' g_nDatabaseType picks the SQL dialect: 0 selects the Jet-style syntax (DELETE *, TEXT(n), LONG,
' DISTINCTROW), and any other value selects the nvarchar/[int] syntax. Every routine returns True
' only if all its statements ran, and swallows any exception into a False result.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports quanoNex
Imports quanoNex.CAppSettings
Imports quanoNex.innFiles
Imports melraNo.innGlobal
Imports melraNo.innSalary
Imports melraNo.innHolidays
Imports fenmeTia.innFunctions
Imports fenmeTia.innFormat
Imports calsaVel.innLanguage
Imports fenmeTia.innExtIntFunctions
Imports quanoNex.CFile


Partial Public Class ctsSalary

    ''' <summary>
    ''' Rebuilds the AHV and ALV lookup tables from scratch on every call, and seeds Gender only
    ''' when it holds fewer than two rows.
    ''' </summary>
    Private Function CheckTblStruc18() As Boolean
        Dim bResult As Boolean, nTable As String, nCount As Integer
        Dim dvLoop, dvAHV, dvALV As DataView
        Dim nCntI As Integer
        Dim sSQL, sTableName, sMessagePart, sCode, sDescription As String
        Dim oField As CreateutField = Nothing

        sDescription = ""
        sCode = ""
        Try

            bResult = False
            nTable = 18

            sTableName = "AHV"
            sMessagePart = "AHV entries"

            sSQL = "SELECT * FROM AHV"
            ' The AHV rows are read only to count them, so the DELETE runs only when there is
            ' something to remove.
            dvAHV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            nCount = dvAHV.Count
            If nCount > 0 Then
                ' Both dialect forms remove every row. Type 0 needs the DELETE * form, and the
                ' other dialect rejects the asterisk.
                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE * FROM " & sTableName & ";"
                Else
                    sSQL = "DELETE FROM " & sTableName & ";"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If
            ' Inserts codes 0, 1 and 2 into the table just emptied, so a successful run always
            ' leaves exactly these three AHV rows whatever was there before.
            For nCntI = 0 To 2
                oField = New CreateutField(g_nDatabaseType, "")

                oField.SetSQLFields("Code", CStr(nCntI), 1)

                Select Case nCntI
                    Case 0 : sDescription = "nicht AHV-pflichtig"
                    Case 1 : sDescription = "AHV-pflichtig"
                    Case 2 : sDescription = "AHV-Rentner"
                End Select

                oField.SetSQLFields("Description 1", sDescription, 1)
                ' arrField is the class-level array that AddData receives. It is cleared and
                ' refilled from this row's CreateutField so that no values from the previous row's
                ' insert carry over.
                arrField = Nothing
                arrField = oField.GetSQLFields()
                BLLDF.AddData(1, arrField, sTableName)

            Next nCntI

            sTableName = "ALV"
            sMessagePart = "ALV entries"

            sSQL = "SELECT * FROM ALV"
            dvALV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            nCount = dvALV.Count
            ' Follows the same empty-then-insert rule as AHV. Any ALV rows present are removed
            ' before codes 0 and 1 are added.
            If nCount > 0 Then
                If g_nDatabaseType = 0 Then
                    sSQL = "DELETE * FROM " & sTableName & ";"
                Else
                    sSQL = "DELETE FROM " & sTableName & ";"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If
            For nCntI = 0 To 1
                oField = New CreateutField(g_nDatabaseType, "")
                oField.SetSQLFields("Code", CStr(nCntI), 1)

                Select Case nCntI
                    Case 0 : sDescription = "nicht ALV-pflichtig"
                    Case 1 : sDescription = "ALV-pflichtig"
                End Select

                oField.SetSQLFields("Description 1", sDescription, 1)

                arrField = Nothing
                arrField = oField.GetSQLFields()
                BLLDF.AddData(1, arrField, sTableName)
            Next nCntI

            sSQL = "SELECT Nr FROM Gender"

            dvLoop = Nothing
            dvLoop = New DataView
            dvLoop = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            nCount = dvLoop.Count
            ' Gender is touched only when it has 0 or 1 rows. With 0 rows, two are inserted. With
            ' 1 row, that row is deleted and two are inserted. With 2 or more rows, the table is
            ' left as it is.
            If nCount <= 1 Then
                If nCount = 1 Then

                    If g_nDatabaseType = 0 Then
                        sSQL = "DELETE * FROM Gender;"
                    Else
                        sSQL = "DELETE FROM Gender;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                ' Nr 1 gets code "w" and Nr 2 gets code "m", written to the "Code 1" and
                ' "Description 1" columns.
                For nCntI = 1 To 2

                    oField = New CreateutField(g_nDatabaseType, "")

                    oField.SetSQLFields("Nr", CStr(nCntI), 1)
                    Select Case nCntI
                        Case 1 : sDescription = "weiblich" : sCode = "w"
                        Case 2 : sDescription = "maennlich" : sCode = "m"
                    End Select
                    oField.SetSQLFields("Code 1", sCode, 1)
                    oField.SetSQLFields("Description 1", sDescription, 1)

                    arrField = Nothing
                    arrField = oField.GetSQLFields()
                    BLLDF.AddData(1, arrField, "Gender")

                Next nCntI
            End If

            ' Reached only if every delete and insert above succeeded. Any exception skips to the
            ' empty Catch and returns False, and statements already executed are not undone here.
            bResult = True

        Catch ex As Exception
        End Try

        CheckTblStruc18 = bResult

    End Function

    ''' <summary>
    ''' Makes sure Summary Details has an Opposite Account text column of length 20 and no Account
    ''' Type column.
    ''' </summary>
    Private Function CheckTblStruc12() As Boolean
        Dim bResult As Boolean, nTable As String, drTemp As DataRow()
        Dim sSQL, sFieldName, sTableName As String

        Try
            bResult = False

            nTable = 12

            sTableName = "Summary Details"

            ' An empty result from the dtTemp filter means the column is absent from the schema
            ' snapshot, so the ADD runs only then.
            drTemp = dtTemp.Select("TABLE_NAME = 'Summary Details'" & " AND COLUMN_NAME = 'Opposite Account'")
            If drTemp.Length <= 0 Then
                sFieldName = "Opposite Account"

                If g_nDatabaseType = 0 Then
                    ' The type 0 dialect writes ADD COLUMN with TEXT(20), and the other dialect
                    ' writes ADD with nvarchar(20). Both add a 20-character text column.
                    sSQL = "ALTER TABLE [Summary Details]" & " ADD COLUMN [Opposite Account] TEXT(20);"
                Else
                    sSQL = "ALTER TABLE [Summary Details]" & " ADD [Opposite Account] [nvarchar](20);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            drTemp = dtTemp.Select("TABLE_NAME = 'Summary Details'" & " AND COLUMN_NAME = 'Account Type'")

            ' The drop runs only when the column is listed, so a second call against a refreshed
            ' schema snapshot does nothing.
            If drTemp.Length > 0 Then
                sFieldName = "Account Type"

                sSQL = "ALTER TABLE [Summary Details]" & " DROP COLUMN [Account Type];"

                BLLDF.ExecuteSQL(1, sSQL)
            End If


            bResult = True

        Catch ex As Exception
        End Try

        CheckTblStruc12 = bResult

    End Function

    ''' <summary>
    ''' Recreates the PrimaryKey index of KK on the Code column whenever SchemaTable lists a Code
    ''' column in KK.
    ''' </summary>
    Private Function CheckTblStruc6() As Boolean
        Dim bResult As Boolean, nTable As String, drTemp As DataRow()
        Dim sSQL, sFieldName, sTableName As String

        Try
            bResult = False

            nTable = 6

            sTableName = "KK"

            ' This routine filters SchemaTable, not dtTemp like the other routines.
            drTemp = SchemaTable.Select("TABLE_NAME = 'KK'" & " AND COLUMN_NAME = 'Code'")
            If drTemp.Length > 0 Then
                sFieldName = "Code"

                ' The old index must go first because the new one reuses the name PrimaryKey. If
                ' the DROP throws, for example because no index has that name, the CREATE is
                ' skipped and the routine returns False.
                sSQL = "DROP INDEX PrimaryKey" & " ON KK"
                BLLDF.ExecuteSQL(1, sSQL)

                '-create the prim index
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE UNIQUE INDEX PrimaryKey" & " ON KK (Code) WITH PRIMARY"
                Else
                    ' In this dialect ON [PRIMARY] names the storage filegroup. Only the type 0
                    ' statement, through WITH PRIMARY, marks the index itself as the primary key.
                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey" & " ON KK (Code) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bResult = True

        Catch ex As Exception
        End Try

        CheckTblStruc6 = bResult

    End Function

    ''' <summary>
    ''' Replaces Employee.EmpUVG with EmpBVG and carries its data across, or adds EmpBVG on its own,
    ''' then adds EmpKK and EmpKKTaggeld together when EmpKK is missing.
    ''' </summary>
    Private Function CheckTblStruc5() As Boolean
        Dim bResult As Boolean, nTable As String, drTemp As DataRow()
        Dim sSQL, sFieldName, sTableName As String
        Dim drEmpBVG As DataRow()

        Try
            bResult = False

            nTable = 5

            sTableName = "Employee"

            ' When EmpUVG is still listed, the migration path runs. This path adds EmpBVG without
            ' first checking whether it already exists.
            drTemp = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpUVG'")
            If drTemp.Length > 0 Then
                sFieldName = "EmpBVG"

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Employee]" & " ADD COLUMN [EmpBVG] TEXT(2);"
                Else
                    sSQL = "ALTER TABLE [Employee]" & " ADD [EmpBVG] [nvarchar](2);"
                End If
                ' The order matters: add EmpBVG, copy the data, then drop EmpUVG. Dropping before
                ' the copy would lose every employee's EmpUVG value.
                BLLDF.ExecuteSQL(1, sSQL)
                sFieldName = "EmpBVG"

                '-Migrate Data
                If g_nDatabaseType = 0 Then
                    ' Both forms copy EmpUVG into EmpBVG on every Employee row. A row whose EmpUVG
                    ' is "3" has EmpBVG "3" afterwards. The type 0 dialect spells the update with
                    ' DISTINCTROW.
                    sSQL = "UPDATE DISTINCTROW Employee" & " SET Employee.EmpBVG= Employee.EmpUVG;"
                Else
                    sSQL = "UPDATE Employee" & " SET Employee.EmpBVG= Employee.EmpUVG;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
                sFieldName = "EmpUVG"

                '-Drop Fields no longer being used
                sSQL = "ALTER TABLE [Employee]" & " DROP COLUMN [EmpUVG];"
                BLLDF.ExecuteSQL(1, sSQL)
            Else
                ' Without EmpUVG there is nothing to migrate, so EmpBVG is added only when it is
                ' also absent.
                drEmpBVG = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpBVG'")
                If drEmpBVG.Length <= 0 Then
                    sFieldName = "EmpBVG"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [Employee]" & " ADD COLUMN [EmpBVG] TEXT(2);"
                    Else
                        sSQL = "ALTER TABLE [Employee]" & " ADD [EmpBVG] [nvarchar](2);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Only EmpKK is looked up. EmpKKTaggeld is added in the same block, so it is created
            ' only when EmpKK is, and its own presence is never checked.
            drTemp = dtTemp.Select("TABLE_NAME = 'Employee'" & " AND COLUMN_NAME = 'EmpKK'")
            If drTemp.Length <= 0 Then
                sFieldName = "EmpKK"

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Employee]" & " ADD COLUMN [EmpKK] TEXT(2);"
                Else
                    sSQL = "ALTER TABLE [Employee]" & " ADD [EmpKK] [nvarchar](2);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                sFieldName = "EmpKKTaggeld"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Employee]" & " ADD COLUMN [EmpKKTaggeld] TEXT(2);"
                Else
                    sSQL = "ALTER TABLE [Employee]" & " ADD [EmpKKTaggeld] [nvarchar](2);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            bResult = True

        Catch ex As Exception
        End Try

        CheckTblStruc5 = bResult

    End Function

    ''' <summary>
    ''' Makes sure Employee.[BA Nr] is declared with a maximum length of exactly 40.
    ''' </summary>
    Private Function Employee1() As Boolean

        Dim bCheck As Boolean
        Dim dvEmployee As DataView
        Dim bResult As Boolean
        Dim nLength As Integer
        Dim drTemp As DataRow()
        Dim sSQL As String = String.Empty

        dvEmployee = Nothing
        bCheck = False
        Try
            drTemp = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'BA Nr'")
            If drTemp.Length > 0 Then
                ' CHARACTER_MAXIMUM_LENGTH comes from the schema row. If the column is not listed,
                ' nLength stays 0.
                nLength = CInt(drTemp(0)!CHARACTER_MAXIMUM_LENGTH)
            End If
            ' Any length other than 40 triggers the ALTER COLUMN: 30 is widened to 40, 50 is
            ' narrowed to 40, and a missing column (0) produces an ALTER that fails into the Catch
            ' and returns False. Only a length of 40 skips the statement.
            bCheck = Not (nLength = 40)
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Employee] ALTER COLUMN [BA Nr] TEXT(40);"
                Else
                    sSQL = "ALTER TABLE [Employee] ALTER COLUMN [BA Nr] [NVARCHAR](40);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try

        Employee1 = bResult
    End Function

    ''' <summary>
    ''' Adds the Holiday_Details columns UsedVacation, HldyColor, EmpNum, No_Of_Days and UsedMod,
    ''' each only when dtTemp does not list it.
    ''' </summary>
    Private Function CheckTblStruc_HolidayD() As Boolean
        Dim bCheck As Boolean
        Dim bResult As Boolean
        Dim dvUserFields As DataView
        Dim drTemp As DataRow()
        Dim sSQL As String = String.Empty

        dvUserFields = Nothing
        bCheck = False
        Try

            ' In the type 0 dialect UsedVacation is a nullable bit with default 0. In the other
            ' dialect it is NOT NULL with default 0, which fills existing rows with 0 when the
            ' column is added.
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details' AND COLUMN_NAME = 'UsedVacation'")
            bCheck = drTemp.Length <= 0
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD COLUMN [UsedVacation] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD [UsedVacation] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' Each column is checked and added on its own, but an exception from any ALTER jumps
            ' to the Catch, so the columns after it are skipped on that call.
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details'" & " AND COLUMN_NAME = 'HldyColor'")
            bCheck = drTemp.Length <= 0
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD COLUMN [HldyColor] TEXT(3);"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD [HldyColor] [nvarchar](3);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' LONG in the type 0 dialect and [int] in the other dialect both give an integer
            ' column. The next routine later converts No_Of_Days to a floating-point type.
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details'" & " AND COLUMN_NAME = 'EmpNum'")
            bCheck = drTemp.Length <= 0
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD COLUMN [EmpNum] LONG;"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD [EmpNum] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details'" & " AND COLUMN_NAME = 'No_Of_Days'")
            bCheck = drTemp.Length <= 0
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD COLUMN [No_Of_Days] LONG;"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD [No_Of_Days] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            '-Bezug alt/neu wg. Kumulation des Bezug in Holiday_D
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details'" & " AND COLUMN_NAME = 'UsedMod'")
            ' All lookups use dtTemp as it already stands. Nothing in these routines reloads it
            ' after an ALTER.
            bCheck = drTemp.Length <= 0
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD COLUMN [UsedMod] LONG;"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD [UsedMod] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            bResult = True
        Catch ex As Exception
        End Try

        CheckTblStruc_HolidayD = bResult
    End Function

    ''' <summary>
    ''' Converts Holiday_Details.No_Of_Days to DOUBLE or [Float] unless its DATA_TYPE is already 5,
    ''' then adds UsedMod when missing.
    ''' </summary>
    Private Function CheckTblStruc_Holiday_Det() As Boolean
        Dim bCheck As Boolean
        Dim bResult As Boolean
        Dim dvUserFields As DataView
        Dim nDataType As Integer
        Dim drTemp As DataRow()
        Dim sSQL As String = String.Empty

        dvUserFields = Nothing
        bCheck = False
        Try
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details'" & " AND COLUMN_NAME = 'No_Of_Days'")
            If drTemp.Length > 0 Then
                ' nDataType keeps its default of 0 when No_Of_Days is not listed.
                nDataType = CInt(drTemp(0)!DATA_TYPE)
            End If

            ' Any value other than 5 runs the conversion. An integer column created by the
            ' previous routine is converted, and a missing column leads to an ALTER COLUMN that
            ' throws, skipping the UsedMod step and returning False.
            bCheck = Not (nDataType = 5)

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ALTER COLUMN [No_Of_Days] DOUBLE;"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ALTER COLUMN [No_Of_Days] [Float];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            '-Bezug alt/neu wg. Kumulation des Bezug in Holiday_D
            drTemp = dtTemp.Select("TABLE_NAME = 'Holiday_Details'" & " AND COLUMN_NAME = 'UsedMod'")
            ' This repeats the UsedMod check from CheckTblStruc_HolidayD against the same dtTemp
            ' data. Whether the column gets added depends on the snapshot, not on what the other
            ' routine did.
            bCheck = drTemp.Length <= 0
            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD COLUMN [UsedMod] LONG;"
                Else
                    sSQL = "ALTER TABLE [Holiday_Details]" & " ADD [UsedMod] [int];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            bResult = True
        Catch ex As Exception
        End Try

        CheckTblStruc_Holiday_Det = bResult
    End Function

    ''' <summary>
    ''' Adds CheckField10, a bit column with default 0, and TextField10, a 50-character text column,
    ''' to TaxStatement Header when they are missing.
    ''' </summary>
    Private Function CheckTblStruc_TaxStatement_Header() As Boolean
        Dim bCheck As Boolean
        Dim bResult As Boolean
        Dim dvUserFields As DataView
        Dim drTemp As DataRow()
        Dim sSQL As String = String.Empty

        dvUserFields = Nothing
        bCheck = False
        Try
            drTemp = dtTemp.Select("TABLE_NAME = 'TaxStatement Header'" & " AND COLUMN_NAME = 'CheckField10'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TaxStatement Header]" & " ADD COLUMN [CheckField10] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [TaxStatement Header]" & " ADD [CheckField10] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            drTemp = dtTemp.Select("TABLE_NAME = 'TaxStatement Header'" & " AND COLUMN_NAME = 'TextField10'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [TaxStatement Header]" & " ADD COLUMN [TextField10] Text(50);"
                Else
                    ' In the non-zero dialect TextField10 is created as varchar, not nvarchar like
                    ' the text columns in the other routines.
                    sSQL = "ALTER TABLE [TaxStatement Header]" & " ADD [TextField10] [varchar](50);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If


            bResult = True
        Catch ex As Exception
        End Try

        CheckTblStruc_TaxStatement_Header = bResult
    End Function

    ''' <summary>
    ''' Adds Employee.EmpNameExt as a 5-character text column when dtTemp does not list it.
    ''' </summary>
    Private Function CheckNameExt() As Boolean
        Dim bCheck As Boolean
        Dim bResult As Boolean
        Dim drTemp As DataRow()
        Dim sFieldName As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            bResult = False

            Dim nTable As String = 52
            sTableName = "Employee"

            sFieldName = "EmpNameExt"

            ' The filter is assembled from sTableName and sFieldName. Here both are fixed
            ' literals, so the filter reads the same as the hand-written filters above.
            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] TEXT(5);"
                Else
                    ' The non-zero dialect qualifies the table with the [dbo] schema. The type 0
                    ' statement uses the bare table name.
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [nvarchar](5);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try

        CheckNameExt = bResult
    End Function
    ''' <summary>
    ''' Adds Employee.EmpStatus in the same way as CheckNameExt: a 5-character text column, created
    ''' only if missing.
    ''' </summary>
    Private Function CheckStatus() As Boolean
        Dim bCheck As Boolean
        Dim bResult As Boolean
        Dim drTemp As DataRow()
        Dim sFieldName As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            bResult = False

            Dim nTable As String = 52
            sTableName = "Employee"

            sFieldName = "EmpStatus"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] TEXT(5);"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [nvarchar](5);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            bResult = True
        Catch ex As Exception
        End Try

        CheckStatus = bResult
    End Function
    ''' <summary>
    ''' Adds a series of bit flags with default 0 to Salary Types, one check-then-add block per
    ''' field name. The blocks run in order, and the first failing ALTER ends the routine.
    ''' </summary>
    Private Function CheckPHField() As Boolean
        Dim bCheck As Boolean
        Dim bResult As Boolean
        Dim drTemp As DataRow()
        Dim sFieldName As String
        Dim sSQL As String
        Dim sTableName As String

        Try
            bResult = False

            Dim nTable As String = 52
            sTableName = "Salary Types"

            sFieldName = "BasicPay"

            ' Each block reassigns sFieldName and looks it up again. The ALTER text is built from
            ' that variable, so the lookup and the added column always name the same field.
            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' WHTPH follows the same rule as BasicPay: it is added only when it is absent, and
            ' existing rows get 0 in the non-zero dialect because of NOT NULL DEFAULT 0.
            sFieldName = "WHTPH"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            sFieldName = "HDMFC"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            sFieldName = "HDMFL"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            sFieldName = "PHIC"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' SSS and the fields after it reuse the pattern unchanged. Adding a new flag means one
            ' more block with its own sFieldName.
            sFieldName = "SSS"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            sFieldName = "HDMFCL"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            sFieldName = "SVL"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            sFieldName = "UT"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The underscore in OT1_25 is part of the column name and is bracketed in the ALTER
            ' like every other name.
            sFieldName = "OT1_25"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' WHTPHMRE is the last flag. A failure here still leaves all the earlier flags already
            ' added.
            sFieldName = "WHTPHMRE"

            drTemp = dtTemp.Select("TABLE_NAME = '" & sTableName & "'" & " AND COLUMN_NAME = '" & sFieldName & "'")
            bCheck = drTemp.Length <= 0

            If bCheck = True Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [" & sTableName & "]" & " ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [dbo].[" & sTableName & "]" & " ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Reached only when no ALTER in the sequence threw. Otherwise the empty Catch leaves
            ' bResult at False.
            bResult = True
        Catch ex As Exception
        End Try

        CheckPHField = bResult
    End Function


End Class
