' Brings the salary database's tables and seed rows up to the layout of several version steps, one
' private function per step, each returning True only when it reaches its last line. Every step
' checks before it changes anything: column steps look up the table and column in the class-level
' dtTemp rows and run ALTER TABLE only when no row matches, while row steps read the data first
' and insert or delete only what the read shows. Each statement is written in two forms, Jet SQL
' when g_nDatabaseType is Access and T-SQL otherwise, and all go through BLLDF. Exceptions are
' caught and dropped in every step, so a failing statement skips the rest of that step and shows
' only as a False result. The class-level arrays arrWhere and arrField carry filters and field
' lists to BLLDF and are cleared before each use.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports quanoNex

Partial Public Class ctsSalary

#Region "Private Variable"
    
#End Region


#Region "Check Version 1.4"
    ''' <summary>
    ''' Restores Annual Table from a Temp Annual copy when the main table is missing, or drops Temp
    ''' Annual when the main table exists. When neither table exists nothing changes and the result
    ''' is still True. Any exception leaves the result False, because True is set only as the last
    ''' step of the Try block.
    ''' </summary>
    Private Function CheckTblStruc14() As Boolean
        Try
            CheckTblStruc14 = False
            Dim nVersionNr As String = 14
            Dim sTableName As String
            Dim sStatement As String
            sTableName = "Annual Table"
            ' When both tables exist, Annual Table is kept and Temp Annual is dropped, so the copy
            ' below never runs over an existing main table.
            If BLLDF.TableExists(1, "Annual Table") Then
                If BLLDF.TableExists(1, "Temp Annual") Then BLLDF.DeleteTable(1, "[Temp Annual]")
            ElseIf BLLDF.TableExists(1, "Temp Annual") AndAlso Not BLLDF.TableExists(1, "Annual Table") Then
                ' SELECT ... INTO creates Annual Table with the rows and column types of the
                ' source but without its indexes, in both Access and SQL Server, which is why the
                ' three indexes below are built again.
                BLLDF.ExecuteSQL(1, "SELECT [Temp Annual].* INTO [Annual Table] FROM [Temp Annual];")
                ' The drop comes only after the copy has run. If the copy throws, Catch is reached
                ' first and Temp Annual still holds the rows.
                BLLDF.ExecuteSQL(1, "DROP TABLE [Temp Annual];")
                ' The key on empnr has probably be dropped get it anew
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Access takes a plain CREATE INDEX. The T-SQL form adds NONCLUSTERED, which
                    ' leaves the table's row storage alone, and ON [PRIMARY], which places the
                    ' index in the primary filegroup.
                    sStatement = "CREATE INDEX EmployeeKey ON [Annual Table] (Employee) "
                Else
                    sStatement = "CREATE NONCLUSTERED INDEX EmployeeKey ON [Annual Table] (Employee) ON [PRIMARY]"
                End If
                ' Each index is a separate statement. If one fails, the Catch skips the indexes
                ' still to come and the result is False.
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "CREATE INDEX EmpnameKey ON [Annual Table] (Empname) "
                Else
                    sStatement = "CREATE NONCLUSTERED INDEX EmpnameKey ON [Annual Table] (Empname) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "CREATE INDEX SalaryTypeKey ON [Annual Table] ([Salary Type]) "
                Else
                    sStatement = "CREATE NONCLUSTERED INDEX SalaryTypeKey ON [Annual Table] ([Salary Type]) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If
            CheckTblStruc14 = True
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "Check Version 1.0"
    ''' <summary>
    ''' Deletes MLCTF rows whose codes form the SAL0, SAL1 and SAL2 runs at the top of the sorted
    ''' SAL list. SALVR1 and codes outside those runs are left alone. True is returned when the scan
    ''' completes, including when nothing matches.
    ''' </summary>
    Private Function CheckTblStruc10() As Boolean
        Try
            CheckTblStruc10 = False
            'MLCTF TABLE:
            '----------
            'Clear out the old SALxx entries
            Dim nVersionNr_1_0 As String = 10
            Dim sTableName As String
            Dim sTableDescription As String
            Dim sStatement As String
            Dim i As Integer
            Dim dv As DataView
            sTableName = "MLCTF"
            sTableDescription = "SALxx entries"
            ' LIKE 'SAL%' takes every code starting with SAL, and SALVR1 is excluded outright.
            ' ORDER BY Code puts all codes with the same four-character prefix next to each other.
            ' The loops below rely on that, because each one stops at the first code without its
            ' prefix.
            sStatement = "SELECT * FROM " & sTableName & " WHERE Code <> 'SALVR1' AND Code LIKE 'SAL%' ORDER BY Code"
            ' dv is read once and is never passed to DeleteData, so deleting rows in the database
            ' does not shift the positions the loops walk through.
            dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
            If dv.Count > 0 Then
                i = 0
                ' Example: sorted codes SAL01, SAL02, SAL15, SAL20, SALXX are handled as follows.
                ' Rows 0 and 1 are deleted here, row 2 in the SAL1 loop and row 3 in the SAL2
                ' loop, and SALXX stays. If the first sorted code has none of the three prefixes,
                ' every loop fails at row 0 and nothing is deleted. Left returns the whole string
                ' when it is shorter than 4 characters, so a bare SAL matches no loop.
                Do While Left(dv(i).Item("Code").ToString, 4) = "SAL0"

                    ' Erase followed by ReDim Preserve (0) leaves exactly one empty element in the
                    ' shared arrWhere. No condition from an earlier call reaches DeleteData.
                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    ' Value carries the comparison operator as well as the literal. Single quotes
                    ' in the code are doubled, so SAL'1 becomes = 'SAL''1'.
                    arrWhere(0).Value = " = '" & Replace(dv(i).Item("Code").ToString, "'", "''") & "'"
                    BLLDF.DeleteData(1, sTableName, arrWhere)

                    i = i + 1
                    ' The loop condition does not test i, so this exit is what keeps the next Left
                    ' call from reading past the last row of dv.
                    If i = dv.Count Then Exit Do
                Loop
                ' The i < dv.Count test covers the case where the previous loop used up every row.
                ' Without it, dv(i) would be read at i = dv.Count.
                Do While i < dv.Count AndAlso Left(dv(i).Item("Code").ToString, 4) = "SAL1"

                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    arrWhere(0).Value = " = '" & Replace(dv(i).Item("Code").ToString, "'", "''") & "'"
                    BLLDF.DeleteData(1, sTableName, arrWhere)

                    i = i + 1
                    If i = dv.Count Then Exit Do
                Loop
                ' Same pattern as the SAL1 run. Rows left after this loop are not deleted,
                ' whatever their code.
                Do While i < dv.Count AndAlso Left(dv(i).Item("Code").ToString, 4) = "SAL2"

                    Erase arrWhere
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    arrWhere(0).Value = " = '" & Replace(dv(i).Item("Code").ToString, "'", "''") & "'"
                    BLLDF.DeleteData(1, sTableName, arrWhere)

                    i = i + 1
                    If i = dv.Count Then Exit Do
                Loop
            End If

            CheckTblStruc10 = True
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "Check Version 1.1"
    ''' <summary>
    ''' Seeds the salary report list in Report Names 1 under Module 12. While SALREP reads as 0, the
    ''' full 16-row list is written to a table with no module 12 rows; otherwise only reports 7 to
    ''' 11 are topped up. When the table is missing, Exit Try jumps past the True assignment, so the
    ''' result is False and nothing changes.
    ''' </summary>
    Private Function CheckTblStruc1() As Boolean
        Try
            CheckTblStruc1 = False
            Dim nVersionNr_1_1 As String = 1
            Dim sTableName As String
            Dim sStatement As String
            Dim dv As DataView
            sTableName = "Report Names 1"
            If Not BLLDF.TableExists(1, sTableName) Then Exit Try
            ' Despite its name, this flag is True when Val of the stored SALREP value is 0, which
            ' selects the full-list branch. After SALREP is saved as -1 below, Val gives -1 and
            ' the flag is False.
            Dim bDataAlreadyInserted As Boolean = Val(g_DatafunctionsDB.GetCTF("SALREP", "")) = 0
            Dim RepTable() As utRepNames
            If bDataAlreadyInserted Then
                ' ReDim (16) makes slots 0 to 16. Slot 0 stays empty and the loop uses 1 to 16.
                ' Report numbers repeat: report 1 has four files and report 2 has three, so the 16
                ' rows cover reports 1 to 11.
                ReDim RepTable(16)
                RepTable(1).Report = 1
                RepTable(1).Name = "Employee Address"
                RepTable(1).Filename = "12emp1.lst"
                RepTable(2).Report = 1
                RepTable(2).Name = "Employee Birthday"
                RepTable(2).Filename = "12emp2.lst"
                RepTable(3).Report = 1
                RepTable(3).Name = "Vacation/ Overtime"
                RepTable(3).Filename = "12emp3.lst"
                RepTable(4).Report = 1
                RepTable(4).Name = "Employee Memo"
                RepTable(4).Filename = "12emp4.lst"
                RepTable(5).Report = 2
                RepTable(5).Name = "Employee Information"
                RepTable(5).Filename = "12info1.crd"
                RepTable(6).Report = 2
                RepTable(6).Name = "Employee Label"
                RepTable(6).Filename = "employee.lbl"
                RepTable(7).Report = 2
                RepTable(7).Name = "Insurance Label"
                RepTable(7).Filename = "employee2.lbl"
                RepTable(8).Report = 3
                RepTable(8).Name = "Code and Descriptions"
                RepTable(8).Filename = "12cod1.lst"
                RepTable(9).Report = 4
                RepTable(9).Name = "Salary Types"
                RepTable(9).Filename = "12sal2.lst"
                RepTable(10).Report = 5
                RepTable(10).Name = "WHT Codes"
                RepTable(10).Filename = "12wht1.lst"
                RepTable(11).Report = 6
                RepTable(11).Name = "Gender Codes"
                RepTable(11).Filename = "12gen1.lst"
                RepTable(12).Report = 7
                RepTable(12).Name = "Employee's Payslip"
                RepTable(12).Filename = "12sal5.lst"
                RepTable(13).Report = 8
                RepTable(13).Name = "Salary Payment List"
                RepTable(13).Filename = "12sal6.lst"
                RepTable(14).Report = 9
                RepTable(14).Name = "Employee Advice"
                RepTable(14).Filename = "12empadv.lst"
                RepTable(15).Report = 10
                RepTable(15).Name = "Bank Instruction"
                RepTable(15).Filename = "12bankint.lst"
                RepTable(16).Report = 11
                RepTable(16).Name = "Tax Statement"
                RepTable(16).Filename = "12tax1.crd"

                sStatement = "SELECT * FROM [" & sTableName & "] WHERE Module = 12"
                dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
                ' The full list goes only into a table with no module 12 rows. A table that
                ' already has such rows is left as it is, but SALREP is still set below, so
                ' later runs take the Else branch.
                If dv.Count <= 0 Then
                    ' Data does not exists, insert them
                    Dim dr As CreateutField
                    ' Each row gets a new CreateutField. In SetSQLFields the third argument is 0
                    ' for the numeric values and 1 for the Name and Filename text. For n = 12, for
                    ' example, the row is Module 12, Report 7, Employee's Payslip, 12sal5.lst,
                    ' Copies 1.
                    For n As Integer = 1 To 16
                        dr = New CreateutField(g_nDatabaseType, "")
                        '  Module 12 is Salary 
                        dr.SetSQLFields("Module", 12, 0)
                        dr.SetSQLFields("Report", RepTable(n).Report, 0)
                        dr.SetSQLFields("Name", RepTable(n).Name, 1)

                        dr.SetSQLFields("Filename", RepTable(n).Filename, 1)
                        dr.SetSQLFields("Copies", 1, 0)

                        ' arrField is shared at class level. Erase clears the previous row's list
                        ' before GetSQLFields supplies the one AddData writes.
                        Erase arrField
                        arrField = dr.GetSQLFields
                        BLLDF.AddData(1, arrField, sTableName)
                    Next n
                End If
                ' SALREP is written whether or not the insert above ran.
                bDataAlreadyInserted = g_DatafunctionsDB.SaveCTF("SALREP", "-1")
                Erase RepTable
            Else
                ' Just Insert missing Data 
                ' LineNrs 7 to 11
                sStatement = "SELECT * FROM [" & sTableName & "] WHERE Module = 12 AND Report = " & 7
                ' Reports 7 to 11 are checked one by one, and each is inserted only when no row
                ' with that Report number exists. The match is on Module 12 and Report, so a row
                ' from another module with the same number does not stop the insert.
                dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
                ' The values inserted in this branch match entries 12 to 16 of the full list, so
                ' both paths give the same rows for reports 7 to 11. Reports 1 to 6 are not
                ' checked in this branch.
                If dv.Count <= 0 Then
                    ' Data does not exists, insert them
                    Dim dr As CreateutField
                    dr = New CreateutField(g_nDatabaseType, "")
                    '  Module 12 is Salary 
                    dr.SetSQLFields("Module", 12, 0)
                    dr.SetSQLFields("Report", 7, 0)
                    dr.SetSQLFields("Name", "Employee's Payslip", 1)
                    dr.SetSQLFields("Filename", "12sal5.lst", 1)
                    dr.SetSQLFields("Copies", 1, 0)
                    Erase arrField
                    arrField = dr.GetSQLFields
                    BLLDF.AddData(1, arrField, sTableName)
                End If
                ' Same check-then-insert as for report 7, here for report 8. An exception in any
                ' AddData ends the Try block, so the reports after it are not checked in that run
                ' and the result is False.
                sStatement = "SELECT * FROM [" & sTableName & "] WHERE Module = 12 AND Report = " & 8
                dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
                If dv.Count <= 0 Then
                    ' Data does not exists, insert them
                    Dim dr As CreateutField
                    dr = New CreateutField(g_nDatabaseType, "")
                    '  Module 12 is Salary 
                    dr.SetSQLFields("Module", 12, 0)
                    dr.SetSQLFields("Report", 8, 0)
                    dr.SetSQLFields("Name", "Salary Payment List", 1)
                    dr.SetSQLFields("Filename", "12sal6.lst", 1)
                    dr.SetSQLFields("Copies", 1, 0)
                    Erase arrField
                    arrField = dr.GetSQLFields
                    BLLDF.AddData(1, arrField, sTableName)
                End If

                sStatement = "SELECT * FROM [" & sTableName & "] WHERE Module = 12 AND Report = " & 9
                dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
                If dv.Count <= 0 Then
                    ' Data does not exists, insert them
                    Dim dr As CreateutField
                    dr = New CreateutField(g_nDatabaseType, "")
                    '  Module 12 is Salary 
                    dr.SetSQLFields("Module", 12, 0)
                    dr.SetSQLFields("Report", 9, 0)
                    dr.SetSQLFields("Name", "Employee Advice", 1)
                    dr.SetSQLFields("Filename", "12empadv.lst", 1)
                    dr.SetSQLFields("Copies", 1, 0)
                    Erase arrField
                    arrField = dr.GetSQLFields
                    BLLDF.AddData(1, arrField, sTableName)
                End If

                sStatement = "SELECT * FROM [" & sTableName & "] WHERE Module = 12 AND Report = " & 10
                dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
                If dv.Count <= 0 Then
                    ' Data does not exists, insert them
                    Dim dr As CreateutField
                    dr = New CreateutField(g_nDatabaseType, "")
                    '  Module 12 is Salary 
                    dr.SetSQLFields("Module", 12, 0)
                    dr.SetSQLFields("Report", 10, 0)
                    dr.SetSQLFields("Name", "Bank Instruction", 1)
                    dr.SetSQLFields("Filename", "12bankint.lst", 1)
                    dr.SetSQLFields("Copies", 1, 0)
                    Erase arrField
                    arrField = dr.GetSQLFields
                    BLLDF.AddData(1, arrField, sTableName)
                End If
                sStatement = "SELECT * FROM [" & sTableName & "] WHERE Module = 12 AND Report = " & 11
                dv = BLLDF.ExecuteDataTable(1, sStatement).DefaultView
                ' Report 11 is the last report topped up, and its file is the .crd one, as in
                ' entry 16 of the full list.
                If dv.Count <= 0 Then
                    ' Data does not exists, insert them
                    Dim dr As CreateutField
                    dr = New CreateutField(g_nDatabaseType, "")
                    '  Module 12 is Salary 
                    dr.SetSQLFields("Module", 12, 0)
                    dr.SetSQLFields("Report", 11, 0)
                    dr.SetSQLFields("Name", "Tax Statement", 1)
                    dr.SetSQLFields("Filename", "12tax1.crd", 1)
                    dr.SetSQLFields("Copies", 1, 0)
                    Erase arrField
                    arrField = dr.GetSQLFields
                    BLLDF.AddData(1, arrField, sTableName)
                End If
            End If

            CheckTblStruc1 = True
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "Check Version 3.4"
    ''' <summary>
    ''' Adds the EmpCC, EmpCCCO1 to 10 and RateCCCO1 to 10 columns to Employee in three groups, each
    ''' keyed on one marker column that is looked up in dtTemp. The text columns are ten characters
    ''' wide and the rate columns are floating point. An ALTER on a missing Employee table throws
    ''' and the result is False.
    ''' </summary>
    Private Function CheckTblStruc34() As Boolean
        Dim bCheck As Boolean
        Try
            CheckTblStruc34 = False
            Dim nVersionNr_1_7 As String = 34
            Dim sTableName As String
            Dim sStatement As String
            Dim sFieldName As String

            Dim drArray() As DataRow

            sTableName = "Employee"


            'EmpCC
            drArray = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpCC'")
            ' dtTemp is filtered on TABLE_NAME and COLUMN_NAME. An empty result is the only sign
            ' used that a column is absent; the database itself is not queried for this.
            bCheck = drArray.Length <= 0
            If bCheck Then
                sFieldName = "EmpCC"
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Jet needs ADD COLUMN and TEXT(n), while T-SQL takes ADD with nvarchar(n).
                    ' Both give a column of up to ten characters.
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCC] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCC] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            'EmpCCCO1
            drArray = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpCCCO1'")
            ' Only EmpCCCO1 is looked up, yet ten columns are added under it: EmpCCCO1 to 5 and
            ' RateCCCO1 to 5. If any of them already exists, its ALTER throws, Catch ends the
            ' method, and the EmpCCCO6 group is not reached.
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO1] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO1] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO2] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO2] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO3] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO3] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO4] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO4] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO5] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO5] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Rate columns are Double in Access and Float in SQL Server, where Float with
                    ' no size is the 8-byte type.
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO1] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO1] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO2] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO2] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO3] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO3] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO4] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO4] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO5] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO5] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)

            End If

            'EmpCCCO6
            drArray = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpCCCO6'")
            bCheck = drArray.Length <= 0
            ' The second group follows the same rule, keyed on EmpCCCO6 alone. It adds EmpCCCO6 to
            ' 10 and RateCCCO6 to 10 and runs only if everything in the groups above succeeded.
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO6] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO6] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO7] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO7] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO8] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO8] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO9] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO9] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [EmpCCCO10] TEXT(10);"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [EmpCCCO10] [nvarchar](10);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO6] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO6] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO7] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO7] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO8] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO8] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO9] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO9] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Employee] ADD COLUMN [RateCCCO10] Double;"
                Else
                    sStatement = "ALTER TABLE [Employee] ADD [RateCCCO10] Float;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)

            End If

            CheckTblStruc34 = True

        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "Check Version 3.3"
    ''' <summary>
    ''' Adds a Default bit column to Report Names 1 when the dtTemp rows do not list it.
    ''' </summary>
    Private Function CheckTblStruc33() As Boolean
        Dim bCheck As Boolean
        Try
            CheckTblStruc33 = False
            Dim nVersionNr_1_7 As String = 33
            Dim sTableName As String
            Dim sFieldName As String
            Dim sStatement As String
            Dim drArray() As DataRow
            sTableName = "Report Names 1"

            drArray = dtTemp.Select("TABLE_NAME = 'Report Names 1' AND COLUMN_NAME = 'Default'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                sFieldName = "Default"
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Default is bracketed because it is a reserved word in both dialects. On SQL
                    ' Server, adding a NOT NULL column with DEFAULT 0 fills existing rows with 0.
                    ' The Access form declares the column nullable with a default of 0.
                    sStatement = "ALTER TABLE [Report Names 1] ADD COLUMN [Default] BIT DEFAULT 0 NULL;"
                Else
                    sStatement = "ALTER TABLE [Report Names 1] ADD [Default] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            CheckTblStruc33 = True
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "Check Version 3.2"
    ''' <summary>
    ''' Adds Year Total, EmpAHVNumNew and Text to Annual Table. Each column is checked and added on
    ''' its own, so a table that already has some of them gets only the others. An ALTER against a
    ''' missing Annual Table throws and the result is False.
    ''' </summary>
    Private Function CheckTblStruc32() As Boolean
        Dim bCheck As Boolean
        Try
            CheckTblStruc32 = False
            Dim nVersionNr_1_9 As String = 32
            Dim sTableName As String
            Dim sStatement As String
            Dim sFieldName As String

            Dim drArray() As DataRow

            sTableName = "Annual Table"

            drArray = dtTemp.Select("TABLE_NAME = 'Annual Table' AND COLUMN_NAME = 'Year Total'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                sFieldName = "Year Total"
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Year Total is a floating value: DOUBLE in Access, float in SQL Server.
                    sStatement = "ALTER TABLE [Annual Table] ADD COLUMN [Year Total] DOUBLE;"
                Else
                    sStatement = "ALTER TABLE [Annual Table] ADD [Year Total] [float];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            drArray = dtTemp.Select("TABLE_NAME = 'Annual Table' AND COLUMN_NAME = 'EmpAHVNumNew'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' EmpAHVNumNew holds up to 16 characters in both dialects.
                    sStatement = "ALTER TABLE [Annual Table] ADD COLUMN EmpAHVNumNew Text(16);"
                Else
                    sStatement = "ALTER TABLE [Annual Table] ADD EmpAHVNumNew [nvarchar] (16);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            drArray = dtTemp.Select("TABLE_NAME = 'Annual Table' AND COLUMN_NAME = 'Text'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Text is bracketed on the Access side because it is also a type name there.
                    sStatement = "ALTER TABLE [Annual Table] ADD COLUMN [Text] Text(50);"
                Else
                    sStatement = "ALTER TABLE [Annual Table] ADD Text [nvarchar] (50);"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            CheckTblStruc32 = True
        Catch ex As Exception
        End Try
    End Function
#End Region

#Region "Check Version 3.1"
    ''' <summary>
    ''' Adds History Nr, VatAmount and VatInclu to Transaction Details, H Transaction Details and H
    ''' Transaction Details DeletedPeriod. Nine separate dtTemp checks decide nine possible ALTERs,
    ''' which run in the order written. The first ALTER that throws ends the method with False, and
    ''' every column after it stays unadded.
    ''' </summary>
    Private Function CheckTblStruc31() As Boolean
        Dim bCheck As Boolean

        Try
            CheckTblStruc31 = False
            Dim nVersionNr_2_5 As String = 31
            Dim sTableName As String
            Dim sStatement As String
            Dim sFieldName As String
            Dim drArray() As DataRow

            sTableName = "Transaction Details"
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '"Hist Nr", ADDED
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            drArray = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'History Nr'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                sFieldName = "History Nr"
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' History Nr is a 32-bit integer in both dialects: LONG in Access, int in SQL
                    ' Server.
                    sStatement = "ALTER TABLE [Transaction Details] ADD COLUMN [History Nr] LONG;"
                Else
                    sStatement = "ALTER TABLE [Transaction Details] ADD [History Nr] [int];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            sTableName = "H Transaction Details"
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '"Hist Nr", ADDED
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            drArray = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'History Nr'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                sFieldName = "History Nr"
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' Same column as on Transaction Details above, checked separately because
                    ' dtTemp lists each table's columns apart.
                    sStatement = "ALTER TABLE [H Transaction Details] ADD COLUMN [History Nr] LONG;"
                Else
                    sStatement = "ALTER TABLE [H Transaction Details] ADD [History Nr] [int];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '"VatAmount", ADDED
            '"VatInclu", ADDED
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            drArray = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'VatAmount'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' VatAmount is a floating amount: DOUBLE in Access, float in SQL Server.
                    sStatement = "ALTER TABLE [H Transaction Details] ADD COLUMN [VatAmount] DOUBLE;"
                Else
                    sStatement = "ALTER TABLE [H Transaction Details] ADD [VatAmount] [float];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            drArray = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'VatInclu'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' VatInclu uses the same bit form as the Default column of Report Names 1:
                    ' nullable with default 0 in Access, NOT NULL with default 0 in SQL Server,
                    ' where existing rows get 0.
                    sStatement = "ALTER TABLE [H Transaction Details] ADD COLUMN [VatInclu] BIT DEFAULT 0 NULL;"
                Else
                    sStatement = "ALTER TABLE [H Transaction Details] ADD [VatInclu] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '"VatAmount", ADDED
            '"VatInclu", ADDED
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            drArray = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'VatAmount'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    ' The plain Transaction Details table gets the same two columns, checked after
                    ' its H counterpart.
                    sStatement = "ALTER TABLE [Transaction Details] ADD COLUMN [VatAmount] DOUBLE;"
                Else
                    sStatement = "ALTER TABLE [Transaction Details] ADD [VatAmount] [float];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            drArray = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'VatInclu'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [Transaction Details] ADD COLUMN [VatInclu] BIT DEFAULT 0 NULL;"
                Else
                    sStatement = "ALTER TABLE [Transaction Details] ADD [VatInclu] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            ' From here the table name is spliced into both the dtTemp filter and the ALTER
            ' statements. The brackets in SQL carry its spaces, and it must contain no single
            ' quote, which would end the filter's quoted literal early.
            sTableName = "H Transaction Details DeletedPeriod"
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '"History Nr", ADDED	
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            drArray = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = 'History Nr'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                sFieldName = "History Nr"
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [" & sTableName & "] ADD COLUMN [History Nr] LONG;"
                Else
                    sStatement = "ALTER TABLE [" & sTableName & "] ADD [History Nr] [int];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '"VatAmount", ADDED
            '"VatInclu", ADDED
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            drArray = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = 'VatAmount'")
            ' Each of the three checks for this table stands alone, as for the two tables above.
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [" & sTableName & "] ADD COLUMN [VatAmount] DOUBLE;"
                Else
                    sStatement = "ALTER TABLE [" & sTableName & "] ADD [VatAmount] [float];"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            drArray = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = 'VatInclu'")
            bCheck = drArray.Length <= 0
            If bCheck Then
                If g_nDatabaseType = eDatabaseType.Access Then
                    sStatement = "ALTER TABLE [" & sTableName & "] ADD COLUMN [VatInclu] BIT DEFAULT 0 NULL;"
                Else
                    sStatement = "ALTER TABLE [" & sTableName & "] ADD [VatInclu] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sStatement)
            End If

            CheckTblStruc31 = True
        Catch ex As Exception
        End Try
    End Function
#End Region

End Class
