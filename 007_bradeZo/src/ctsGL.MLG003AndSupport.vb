' Brings an older company database up to the layout this class expects and repairs some stored
' ledger data, all through BLLDF calls against the company database. Check14 and Check15 add
' missing columns to MLG001 and missing Chrtype rows to MLG002. SetNewMLG003 rebuilds MLG003 in
' stages: it copies the rows into a temporary table while splitting Chggroup into class, group and
' subgroup, drops and recreates MLG003, then copies the rows back; the temporary table name is
' kept in sMLG003Temp between those stages. Support_8_0 runs four ordered steps that fill empty
' VAT codes in MLG005T, using a temporary key table named in sSupport_8_0, and AutoCorrectSplit
' runs a two-step repair on Access databases only. Every routine catches and discards exceptions,
' so a function that throws before assigning its result returns False.
Option Strict Off
Option Explicit On

Imports melraNo.innTYPES
Imports melraNo.innGlobal
Imports melraNo.innConst
Imports ixleNia
Imports ixleNia.innDatabase
Imports System.Data

Partial Public Class ctsGL






    ''' <summary>
    ''' Acts only when MLG001 is listed in SchemaTableT and has no Category column; in that case it
    ''' adds nine columns, each with its own ALTER TABLE statement. It returns True whenever it
    ''' reaches the end, whether or not columns were added, and False only if an exception escapes
    ''' first.
    ''' </summary>
    Private Function Check14() As Boolean
        Dim bError As Boolean


        bError = False

        Try


            Dim arrRows() As DataRow
            Dim SQL As String

            ' SchemaTableT is queried with DataTable.Select; an empty result means MLG001 is not
            ' listed, and nothing is changed.
            arrRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
            If arrRows.Length > 0 Then

                arrRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Category'")
                ' bError is True here when the Category column is missing, and only that case
                ' leads to the column additions below.
                bError = (arrRows.Length <= 0)

                SQL = String.Empty

                Err.Clear()

                If bError Then
                    ' Each column gets DDL for its dialect: Access uses ADD COLUMN with TEXT(10)
                    ' or a nullable BIT DEFAULT 0, while SQL Server uses a dbo-qualified ADD with
                    ' NVARCHAR(10) or BIT NOT NULL DEFAULT 0. On SQL Server, existing rows
                    ' therefore read 0 in the new flag columns.
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [Cost Center] TEXT(10);"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [Cost Center] [NVARCHAR](10)"
                    End If
                    ' The same clear, choose and execute pattern repeats for every column.
                    ' Err.Clear before each statement resets the legacy Err object, so an error
                    ' number from one ALTER does not carry over into the next.
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [CC Needed] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [CC Needed] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [CC Fixed] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [CC Fixed] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [CC Not Allowed] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [CC Not Allowed] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [Cost Object] TEXT(10);"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [Cost Object] [NVARCHAR](10)"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [CO Needed] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [CO Needed] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [CO Fixed] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [CO Fixed] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [CO Not Allowed] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [CO Not Allowed] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()
                    If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                        SQL = "ALTER TABLE MLG001 ADD COLUMN [Skip Flag] BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = eDatabases.isMicrosoftSQLServer Then
                        SQL = "ALTER TABLE dbo.MLG001 ADD [Skip Flag] BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

                    Err.Clear()

                End If

            End If


            Check14 = True

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Makes sure MLG002 holds a row for Chrtype 5 and a row for Chrtype 6, inserting a row with
    ''' only Chrtype set for each value that the SELECT finds absent. Existing rows are left alone,
    ''' so repeated runs add nothing. Returns True unless an exception escapes, including when
    ''' MLG002 does not exist.
    ''' </summary>
    Private Function Check15() As Boolean
        Dim SQL As String
        Dim DFDFiles As DataView

        Dim objutField As New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Try

            If BLLDF.TableExists(eDataBaseType.isCompanyDB, "MLG002") Then
                Dim sFieldValue As String

                sFieldValue = CStr(5)
                ' Chrtype is compared as quoted text; CStr(5) gives "5".
                SQL = "SELECT * FROM [MLG002] where Chrtype = '" & sFieldValue & "'  "
                DFDFiles = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView


                If DFDFiles.Count = 0 Then
                    objutField.SetSQLFields("Chrtype", CStr(5), FieldTypeSUP)
                    ' arrField is a class-level field shared with the other routines here, and it
                    ' is overwritten before each AddData call.
                    arrField = objutField.GetSQLFields
                    BLLDF.AddData(eDataBaseType.isCompanyDB, arrField, "MLG002")
                End If


                sFieldValue = CStr(6)
                SQL = "SELECT * FROM [MLG002] where Chrtype = '" & sFieldValue & "'  "
                DFDFiles = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

                If DFDFiles.Count = 0 Then
                    ' The Chrtype 6 row starts from a new builder, not from the one already used
                    ' for Chrtype 5.
                    objutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    objutField.SetSQLFields("Chrtype", CStr(6), FieldTypeSUP)
                    arrField = objutField.GetSQLFields
                    BLLDF.AddData(eDataBaseType.isCompanyDB, arrField, "MLG002")
                End If

            End If

            Check15 = True

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a conversion was needed, was carried out, and every stage reported
    ''' success. It returns False when no conversion is needed or when a stage fails, and message
    ''' 390 appears only in the failure case.
    ''' </summary>
    Public Function SetNewMLG003() As Boolean
        Dim bError As Boolean
        Dim arrRows() As DataRow

        Try

            ' Conversion is needed when MLG003 has no ChgCode column; when the column exists,
            ' CheckConvert decides from the data.
            arrRows = SchemaTableT.Select("TABLE_NAME = 'MLG003' AND COLUMN_NAME = 'ChgCode'")
            bError = (arrRows.Length <= 0)

            If bError = False Then
                bError = CheckConvert()
            End If

            If bError Then
                ' The temporary name is stored in sMLG003Temp. CompanyMLG003 uses it as the table
                ' name, Step1_MLG003 writes into it, and Step2_MLG003 reads from it, so it must be
                ' set before those calls.
                sMLG003Temp = CreateTemporaryTable("MLG003Temp", eTableNr.VFLG01, "")

                CompanyMLG003()

                ' bError holds the CreateTable result here, and each later stage runs only while
                ' it stays True.
                bError = BLLDF.CreateTable(eDataBaseType.isCompanyDB, MLG003)
                If bError Then
                    bError = Step1_MLG003()
                End If

                If bError Then
                    bError = Step2_MLG003()
                End If

                ' Reached only after a conversion attempt, so the message is never shown when no
                ' conversion was needed.
                If bError = False Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(390), , "mivelorFinancial")
                End If

            End If

            SetNewMLG003 = bError

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Drops MLG003, recreates it with the CompanyMLG003 layout under its real name, and inserts
    ''' each temporary row back one at a time in Chggroup order. It returns the success of
    ''' DeleteTable and CreateTable. An empty temporary table leaves MLG003 recreated but empty, and
    ''' the function still returns True.
    ''' </summary>
    Private Function Step2_MLG003() As Boolean
        Dim bError As Boolean
        Dim MLG003Data As DataView
        Dim i As Long
        Dim SQL As String
        Dim objutField As quanoNex.CreateutField

        Try

            bError = BLLDF.DeleteTable(eDataBaseType.isCompanyDB, "MLG003")

            If bError Then

                CompanyMLG003()
                ' CompanyMLG003 sets Name to the temporary table name. Without this override,
                ' CreateTable would target the temporary table again instead of MLG003.
                MLG003.Name = "MLG003"

                bError = BLLDF.CreateTable(eDataBaseType.isCompanyDB, MLG003)

                If bError Then

                    SQL = "SELECT * From " & sMLG003Temp & " ORDER BY Chggroup;"

                    ' Reads the rows from the temporary table in the company database.
                    MLG003Data = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

                    If MLG003Data.Count <> 0 Then
                        For i = 0 To MLG003Data.Count - 1

                            ' Each row is built with a new builder created from the database type
                            ' and the global date format.
                            objutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                            objutField.SetSQLFields("ChgCode", MLG003Data.Item(i)("ChgCode").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("Chgclass", MLG003Data.Item(i)("Chgclass").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("Chggroup", MLG003Data.Item(i)("Chggroup").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("Chgsubgroup", MLG003Data.Item(i)("Chgsubgroup").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("Chgtype", MLG003Data.Item(i)("Chgtype").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("chgtext", Format(MLG003Data.Item(i)("chgtext").ToString, "{0}"), FieldTypeSUP)
                            ' The two logical columns are passed as raw values with
                            ' FieldTypeLogical. The date columns are passed as text with
                            ' FieldTypelngDateTime.
                            objutField.SetSQLFields("chgvat", MLG003Data.Item(i)("chgvat"), FieldTypeLogical)
                            objutField.SetSQLFields("chgdepr", MLG003Data.Item(i)("chgdepr"), FieldTypeLogical)
                            objutField.SetSQLFields("Entered By", MLG003Data.Item(i)("Entered By").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("Date Entered", MLG003Data.Item(i)("Date Entered").ToString, FieldTypelngDateTime)
                            objutField.SetSQLFields("Updated By", MLG003Data.Item(i)("Updated By").ToString, FieldTypeSUP)
                            objutField.SetSQLFields("Date Updated", MLG003Data.Item(i)("Date Updated").ToString, FieldTypelngDateTime)

                            arrField = Nothing
                            arrField = objutField.GetSQLFields()
                            BLLDF.AddData(eDataBaseType.isCompanyDB, arrField, "MLG003")

                        Next i
                    End If
                End If
            End If
            Step2_MLG003 = bError

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Copies every MLG003 row into the temporary table. It uses the old Chggroup as the new
    ''' ChgCode and derives Chgclass, Chggroup and Chgsubgroup from its leading characters. Returns
    ''' True unless an exception escapes.
    ''' </summary>
    Private Function Step1_MLG003() As Boolean
        Dim MLG003Data As DataView
        Dim i As Long
        Dim SQL As String
        Dim sChgGroup As String
        Dim objutField As quanoNex.CreateutField

        Try

            SQL = "SELECT MLG003.* From MLG003 ORDER BY MLG003.Chggroup;"

            MLG003Data = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

            If MLG003Data.Count <> 0 Then
                For i = 0 To MLG003Data.Count - 1
                    objutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    sChgGroup = Format(MLG003Data.Item(i)("Chggroup").ToString, "{0}")
                    objutField.SetSQLFields("ChgCode", sChgGroup, FieldTypeSUP)


                    ' Example: Chggroup "123" gives ChgCode "123", Chgclass "1", Chggroup "12" and
                    ' Chgsubgroup "123"; "45" gives Chgclass "4" and Chggroup "45" with no
                    ' subgroup; "7" sets only Chgclass. Any other length, including an empty
                    ' value, sets none of the three and leaves only ChgCode.
                    Select Case Len(sChgGroup)
                        Case 1
                            objutField.SetSQLFields("Chgclass", sChgGroup, FieldTypeSUP)
                        Case 2
                            objutField.SetSQLFields("Chgclass", Left(sChgGroup, 1), FieldTypeSUP)
                            objutField.SetSQLFields("Chggroup", Left(sChgGroup, 2), FieldTypeSUP)
                        Case 3
                            objutField.SetSQLFields("Chgclass", Left(sChgGroup, 1), FieldTypeSUP)
                            objutField.SetSQLFields("Chggroup", Left(sChgGroup, 2), FieldTypeSUP)
                            objutField.SetSQLFields("Chgsubgroup", sChgGroup, FieldTypeSUP)
                    End Select


                    objutField.SetSQLFields("Chgtype", MLG003Data.Item(i)("Chgtype").ToString, FieldTypeSUP)
                    objutField.SetSQLFields("chgtext", Format(MLG003Data.Item(i)("chgtext").ToString, "{0}"), FieldTypeSUP)
                    objutField.SetSQLFields("chgvat", MLG003Data.Item(i)("chgvat"), FieldTypeLogical)
                    objutField.SetSQLFields("chgdepr", MLG003Data.Item(i)("chgdepr"), FieldTypeLogical)
                    objutField.SetSQLFields("Entered By", MLG003Data.Item(i)("Entered By").ToString, FieldTypeSUP)
                    objutField.SetSQLFields("Date Entered", MLG003Data.Item(i)("Date Entered").ToString, FieldTypelngDateTime)
                    objutField.SetSQLFields("Updated By", MLG003Data.Item(i)("Updated By").ToString, FieldTypeSUP)
                    objutField.SetSQLFields("Date Updated", MLG003Data.Item(i)("Date Updated").ToString, FieldTypelngDateTime)

                    arrField = Nothing
                    arrField = objutField.GetSQLFields()
                    ' Rows go to the temporary table, not MLG003, because MLG003 still has its old
                    ' layout at this point and Step2_MLG003 drops it next.
                    BLLDF.AddData(eDataBaseType.isCompanyDB, arrField, sMLG003Temp)

                Next i
            End If
            Step1_MLG003 = True

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills the shared MLG003 table definition with twelve fields, indices 0 to 11, and one
    ''' primary-key index, ChgCodeKey, on ChgCode. It names the table after sMLG003Temp, so it must
    ''' run after that name is set. It is called once for the temporary table and again in
    ''' Step2_MLG003, where the caller then renames the definition.
    ''' </summary>
    Private Sub CompanyMLG003()
        Try

            ' ReDim without Preserve discards any earlier definition, so each call starts from an
            ' empty layout.
            ReDim MLG003.Fields(11)
            ReDim MLG003.Indexes(0)
            ReDim MLG003.Indexes(0).Fields(0)

            MLG003.Name = sMLG003Temp

            MLG003.Fields(0).Name = "ChgCode"
            MLG003.Fields(0).type = adWChar
            ' ChgCode and the three hierarchy columns are 10 characters wide, so a copied Chggroup
            ' of up to 10 characters fits in ChgCode.
            MLG003.Fields(0).Len = 10

            MLG003.Fields(1).Name = "Chgtype"
            MLG003.Fields(1).type = adWChar
            MLG003.Fields(1).Len = 1

            MLG003.Fields(2).Name = "Chgclass"
            MLG003.Fields(2).type = adWChar
            MLG003.Fields(2).Len = 10

            MLG003.Fields(3).Name = "Chggroup"
            MLG003.Fields(3).type = adWChar
            MLG003.Fields(3).Len = 10

            MLG003.Fields(4).Name = "Chgsubgroup"
            MLG003.Fields(4).type = adWChar
            MLG003.Fields(4).Len = 10

            MLG003.Fields(5).Name = "Chgtext"
            MLG003.Fields(5).type = adWChar
            MLG003.Fields(5).Len = 30

            MLG003.Fields(6).Name = "Chgvat"
            MLG003.Fields(6).type = adBoolean

            MLG003.Fields(7).Name = "Chgdepr"
            MLG003.Fields(7).type = adBoolean

            MLG003.Fields(8).Name = "Date Entered"
            MLG003.Fields(8).type = 7

            MLG003.Fields(9).Name = "Entered By"
            MLG003.Fields(9).type = adWChar
            MLG003.Fields(9).Len = 10

            MLG003.Fields(10).Name = "Date Updated"
            MLG003.Fields(10).type = 7

            MLG003.Fields(11).Name = "Updated By"
            MLG003.Fields(11).type = adWChar
            MLG003.Fields(11).Len = 10

            MLG003.Indexes(0).Name = "ChgCodeKey"
            MLG003.Indexes(0).Fields(0).Name = "ChgCode"
            MLG003.Indexes(0).PrimaryKey = True

            MLG003.SetDefault = False

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares the number of non-null Chggroup values with the number of non-null ChgCode values,
    ''' since SQL Count(column) skips nulls. It returns True when Chggroup has more; for example, 40
    ''' against 25 gives True and SetNewMLG003 converts, while equal counts give False.
    ''' </summary>
    Private Function CheckConvert() As Boolean
        Dim MLG003Data As DataView
        Dim Bookings As Long
        Dim BkgGroup As Long
        Dim SQL As String
        Dim bError As Boolean

        Try

            SQL = "SELECT Count(MLG003.Chggroup) AS CountOfChggroup " & _
                  "From MLG003 WHERE (((MLG003.Chggroup) Is Not Null Or (MLG003.Chggroup)<>''));"

            MLG003Data = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

            If MLG003Data.Count <> 0 Then
                ' The count arrives as text and is assigned to a Long through the implicit
                ' conversion that Option Strict Off allows. An empty result set counts as 0.
                BkgGroup = MLG003Data.Item(0)("CountOfChggroup").ToString
            Else
                BkgGroup = 0
            End If

            SQL = "SELECT Count(MLG003.ChgCode) AS CountOfChgCode " & _
                  "From MLG003 WHERE (((MLG003.ChgCode) Is Not Null Or (MLG003.ChgCode)<>''));"

            MLG003Data = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

            If MLG003Data.Count <> 0 Then
                Bookings = MLG003Data.Item(0)("CountOfChgCode").ToString
            Else
                Bookings = 0
            End If

            bError = (BkgGroup > Bookings)

            CheckConvert = bError

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Runs Step1_Support through Step4_Support in order, each only if the previous one returned
    ''' True. Step1_Support detects whether a fix is needed, Step2_Support creates the temporary key
    ''' table, Step3_Support fills it, and Step4_Support updates MLG005T from it.
    ''' </summary>
    Public Function Support_8_0() As Boolean
        Dim bError As Boolean
        Dim bFixNeeded As Boolean

        Try

            bFixNeeded = Step1_Support()
            bError = bFixNeeded

            If bError Then
                bError = Step2_Support()
            End If

            If bError Then
                bError = Step3_Support()
            End If

            If bError Then
                bError = Step4_Support()
            End If

            ' True is set when no fix was needed or every step succeeded, and it is set before
            ' the temp-table cleanup, so an exception there still reports that result.
            Support_8_0 = bError Or Not bFixNeeded

            ' Removes the temporary tables identified by the company number followed by "7". This
            ' runs whether or not a fix was needed, and is skipped only when something earlier in
            ' this Try throws.
            g_DatafunctionsDB.DeleteTempTables(CType(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString & "7")

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' For each key stored by Step3_Support, finds the MLG005T row in the same transaction and
    ''' voucher whose Bkgvouseqvat equals the key's Bkgvouchseq. It copies that row's VAT code,
    ''' percent and inclusion flag onto the keyed row. For example, key sequence 3 takes the values
    ''' of the row whose Bkgvouseqvat is 3. Returns True unless an exception escapes.
    ''' </summary>
    Private Function Step4_Support() As Boolean
        Dim BKGTRANDataFixed As DataView
        Dim BKGTRANData As DataView
        Dim SupportData As DataView
        Dim lBkgTranNr As Long
        Dim lBkgVoucher As Long
        Dim lBkgVouchseq As Long
        Dim i As Long
        Dim SQL As String
        Dim sBkgVATCode As String
        Dim dBkgVATPercent As Double
        Dim bBkgVATIncl As Boolean
        Dim objutField As quanoNex.CreateutField

        Try
            SQL = "SELECT * from " & sSupport_8_0 & "; "
            SupportData = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

            If SupportData.Count <> 0 Then

                For i = 0 To SupportData.Count - 1

                    objutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                    ' Each stored key value is read as text, passed through F.GetFieldContents and
                    ' F.GVal, and converted to Long.
                    lBkgVoucher = CLng(F.GVal(F.GetFieldContents(SupportData.Item(i)("Bkgvoucher").ToString)))
                    lBkgTranNr = CLng(F.GVal(F.GetFieldContents(SupportData.Item(i)("BkgTranNr").ToString)))
                    lBkgVouchseq = CLng(F.GVal(F.GetFieldContents(SupportData.Item(i)("Bkgvouchseq").ToString)))

                    SQL = "SELECT MLG005T.* From MLG005T Where (((MLG005T.BkgTranNr) = " & Format(lBkgTranNr, "") & ") And " & _
                          "((MLG005T.Bkgvoucher) = " & Format(lBkgVoucher, "") & ") And ((MLG005T.Bkgvouseqvat) = " & Format(lBkgVouchseq, "") & ")) " & _
                          "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"

                    BKGTRANData = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

                    If BKGTRANData.Count <> 0 Then

                        ' If several rows refer to the same sequence, the first row returned by
                        ' the ORDER BY supplies the values.
                        sBkgVATCode = F.GetFieldContents(BKGTRANData.Item(0)("BkgVATCode").ToString)
                        dBkgVATPercent = g_DataFunctions.GetValue(F.GetFieldContents(BKGTRANData.Item(0)("BkgVATPercent").ToString), False)
                        ' A DBNull BkgVATIncl is taken as False.
                        bBkgVATIncl = Not IsDBNull(BKGTRANData.Item(0)("BkgVATIncl")) AndAlso CBool(BKGTRANData.Item(0)("BkgVATIncl"))

                        'Die acualisierenWerte SETzen, denn evtl sind Veränderungen erfolgt

                        SQL = "SELECT MLG005T.* From MLG005T Where (((MLG005T.BkgTranNr) = " & Format(lBkgTranNr, "") & ") And " & _
                              "((MLG005T.Bkgvoucher) = " & Format(lBkgVoucher, "") & ") And ((MLG005T.Bkgvouseqvat) = " & Format(lBkgVouchseq, "") & ")) " & _
                              "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"

                        ' The update goes ahead only when this second lookup also returns rows.
                        BKGTRANDataFixed = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

                        If BKGTRANDataFixed.Count <> 0 Then

                            objutField.SetSQLFields("BkgVATCode", sBkgVATCode, FieldTypeSUP)
                            objutField.SetSQLFields("BkgVATPercent", CStr(dBkgVATPercent), FieldTypeDecimal)
                            objutField.SetSQLFields("BkgVATIncl", CStr(bBkgVATIncl), FieldTypeLogical)

                            arrField = Nothing
                            arrField = objutField.GetSQLFields()

                            ' arrWhere is a class-level array grown to three entries with ReDim
                            ' Preserve. Each Value holds the operator and the number, for example
                            ' " = 12".
                            ReDim Preserve arrWhere(0)
                            arrWhere(0).Name = "BkgTranNr"
                            arrWhere(0).Value = " = " & CStr(lBkgTranNr)
                            ReDim Preserve arrWhere(1)
                            arrWhere(1).Name = "Bkgvoucher"
                            arrWhere(1).Value = " = " & CStr(lBkgVoucher)
                            ReDim Preserve arrWhere(2)
                            arrWhere(2).Name = "Bkgvouchseq"
                            arrWhere(2).Value = " = " & CStr(lBkgVouchseq)

                            SQL = "SELECT * FROM MLG005T Where BkgTranNr= " & CStr(lBkgTranNr) & " AND Bkgvoucher = " & CStr(lBkgVoucher) _
                                  & " AND Bkgvouchseq = " & CStr(lBkgVouchseq) & " Order By BkgVouchseq;"

                            ' The update targets the row whose own Bkgvouchseq is the key, which
                            ' is the row Step3_Support found with an empty VAT code. The SELECT is
                            ' passed to UpdateDataWithValidation along with the field and where
                            ' arrays.
                            BLLDF.UpdateDataWithValidation(eDataBaseType.isCompanyDB, arrField, "MLG005T", arrWhere, SQL)

                        End If

                    End If

                Next i

            End If

            Step4_Support = True

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Stores the keys of MLG005T rows that have a VAT base but a null or empty VAT code and are
    ''' referred to through Bkgvouseqvat by another row of the same transaction and voucher. Because
    ''' of the inner join, a row referred to by two rows is stored twice, and Step4_Support then
    ''' processes it twice. Returns True once ExecuteSQL returns.
    ''' </summary>
    Private Function Step3_Support() As Boolean
        Dim SQL As String

        Try

            SQL = "INSERT INTO " & sSupport_8_0 & _
                  " ( BkgTranNr, BkgVoucher, BkgVouchseq ) " & _
                  "SELECT MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq FROM MLG005T " & _
                  "INNER JOIN MLG005T AS MLG005T_1 ON (MLG005T_1.BkgTranNr = MLG005T.BkgTranNr) AND " & _
                  "(MLG005T.Bkgvouchseq = MLG005T_1.Bkgvouseqvat) AND (MLG005T.Bkgvoucher = MLG005T_1.Bkgvoucher) " & _
                  "WHERE (((MLG005T.BkgVATBase) Is Not Null) AND ((MLG005T.BkgVATCode) Is Null Or (MLG005T.BkgVATCode)='')) " & _
                  "ORDER BY MLG005T.BkgTranNr, MLG005T.Bkgvoucher, MLG005T.Bkgvouchseq;"

            BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

            Step3_Support = True

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Gets a temporary table name and creates the table with three LONG columns in Access SQL type
    ''' syntax. The name is kept in sSupport_8_0 for Step3_Support and Step4_Support.
    ''' </summary>
    Private Function Step2_Support() As Boolean
        Dim SQL As String

        Try
            sSupport_8_0 = CreateTemporaryTable("Support_8_0", eTableNr.VFLG01, "")

            SQL = "CREATE TABLE " & sSupport_8_0 & " (BkgVoucher LONG, BkgTranNr LONG, BkgVouchseq LONG); "

            BLLDF.ExecuteSQL(eDataBaseType.isCompanyDB, SQL)

            Step2_Support = True

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Counts the same self-join that Step3_Support copies and returns True when the count is above
    ''' zero. If the query returns no row or an exception is thrown, the result is never assigned
    ''' and the function returns False.
    ''' </summary>
    Private Function Step1_Support() As Boolean
        Dim DataViewTrans As DataView
        Dim BkgTransNr As Long
        Dim SQL As String

        Try

            SQL = "SELECT Count(MLG005T.BkgTranNr) AS CountOfBkgTranNr " & _
                  "FROM MLG005T " & _
                  "INNER JOIN MLG005T AS MLG005T_1 ON (MLG005T_1.Bkgvouseqvat = MLG005T.Bkgvouchseq) AND (MLG005T.BkgTranNr = MLG005T_1.BkgTranNr) AND (MLG005T.Bkgvoucher = MLG005T_1.Bkgvoucher) " & _
                  "WHERE (((MLG005T.BkgVATBase) Is Not Null) AND ((MLG005T.BkgVATCode) Is Null Or (MLG005T.BkgVATCode)='')) " & _
                  "ORDER BY Count(MLG005T.BkgTranNr);"

            DataViewTrans = BLLDF.ExecuteDataTable(eDataBaseType.isCompanyDB, SQL).DefaultView

            If DataViewTrans.Count <> 0 Then
                BkgTransNr = CLng(F.GVal(F.GetFieldContents(DataViewTrans.Item(0)("CountOfBkgTranNr").ToString)))
                Step1_Support = (BkgTransNr > 0)
            End If

        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Does work only on Access databases; any other database type returns True without changes. On
    ''' Access, the split-errors table is created first so both steps can use it. A
    ''' Step1_CorrectSplit result other than NoFixNeeded runs Step2_CorrectSplit, whose result is
    ''' returned. When no fix is needed, the function returns False.
    ''' </summary>
    Public Function AutoCorrectSplit() As Boolean
        Dim bError As Boolean

        Try

            bError = True
            'Database Type Access / SQL Ebene

            If g_nDatabaseType = eDatabases.isMicrosoftAccess Then
                sSplitErrors = CreateTemporaryTable("Split_Errors", eTableNr.VFLG01, "")

                bError = (Step1_CorrectSplit() <> BKTRANModified.NoFixNeeded)

                If bError Then
                    bError = Step2_CorrectSplit()
                End If

            End If

            AutoCorrectSplit = bError

            ' Cleans up the same company-number-plus-"7" temporary tables as Support_8_0; the
            ' result is already assigned, so an exception here does not change it.
            g_DatafunctionsDB.DeleteTempTables(CType(globalvars, ixleNia.innDatabase).g_lCompanyNr.ToString & "7")

        Catch ex As System.Exception

        End Try
    End Function

End Class
