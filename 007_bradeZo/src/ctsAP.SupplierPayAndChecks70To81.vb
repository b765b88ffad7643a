Option Strict Off
Option Explicit On

Imports vallaTro
Imports melraNo.innGlobal
Imports quanoNex
Imports calsaVel.Messages

Partial Public Class ctsAP

#Region "Private Declarations"

#End Region

#Region "Check AP Version 7"
    ''' <summary>
    ''' Adds the KrevoucherKey and KreduedateKey indexes to MLK005 when they are missing. Any
    ''' exception that is not caught inside ends the method with the default return value False.
    ''' </summary>
    Private Function Check9() As Boolean

        'Purpose: Function to add Indexes to the MLK005 Table if they don't exist
        'Checks: 1. First check for preconditions
        '       2. If correct, check version number
        '       3. If necessary file changes

        'Adding Index

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim bNewTable As Boolean
        Dim sNewTable As String = ""
        Dim sFieldName As String = ""
        Dim sSQLString As String = ""
        Dim sNewIndex As String = ""
        Dim sIdentifier As String = ""
        Dim sErrCode As String = ""
        Dim udtIndexRow() As DataRow = Nothing
        '*****************************************************************************************

        Try
            sIdentifier = "9"
            sNewTable = "MLK005"
            sErrCode = "Adding Index"
            sNewIndex = "KrevoucherKey"

            Try
                ' If this Select throws, udtIndexRow stays Nothing and the Length test below
                ' raises, which ends the whole method in the outer Catch with the default return
                ' value False.
                udtIndexRow = SchemaTable.Select("TABLE_NAME = 'MLK005' AND INDEX_NAME = '" & sNewIndex & "'")
            Catch ex As Exception

            End Try

            'If index doesn't exist, create it
            bNewTable = False
            ' An index row already in SchemaTable means the CREATE is skipped, so running this
            ' check again does not fail on a duplicate index.
            If udtIndexRow.Length > 0 Then bNewTable = True ' Index already exists, cancel out of this

            If Not bNewTable Then
                'Index doesn't exist, create it
                'Indexing for IntactDB
                If g_nDatabaseType = 0 Then
                    ' The file database has no NONCLUSTERED or filegroup clause, so each database
                    ' type gets its own statement.
                    sSQLString = "CREATE INDEX KrevoucherKey ON MLK005 (Krevoucher)"
                Else
                    sSQLString = "CREATE NONCLUSTERED INDEX KrevoucherKey ON MLK005 (Krevoucher) ON [PRIMARY]"
                End If

                'Adds index to MLK005 if it doesn't already exist
                BLLDF.ExecuteSQL(1, sSQLString)
            End If

            sIdentifier = "9"
            sNewTable = "MLK005"
            sErrCode = "Adding Index"
            sNewIndex = "KreduedateKey"

            'If index doesn't exist, create it
            Try
                ' bNewTable is reused here with the opposite sense: True now means the index is
                ' missing. This filter checks INDEX_NAME only, so an index called KreduedateKey on
                ' any table counts as present.
                bNewTable = (SchemaTable.Select("INDEX_NAME = '" & sNewIndex & "'").Length = 0)
            Catch ex As Exception

            End Try


            ' A failure while creating the second index is swallowed here and the method still
            ' returns True, unlike a failure on the first index, which returns False.
            Try
                If bNewTable Then
                    'Index doesn't exist, create it
                    'Indexing for IntactDB
                    If g_nDatabaseType = 0 Then
                        ' The composite key orders by Kreduedate first and then Krevoucher.
                        sSQLString = "CREATE INDEX KreduedateKey on MLK005 (Kreduedate, Krevoucher) "

                    Else
                        sSQLString = "CREATE NONCLUSTERED INDEX KreduedateKey on MLK005 (Kreduedate, Krevoucher) ON [PRIMARY]"
                    End If

                    'Adds index to MLK005 if it doesn't already exist
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            Catch ex As Exception

            End Try

            ' Reached even when the second index could not be created.
            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function
#End Region

#Region "Check AP Version 8"

    ''' <summary>
    ''' Registers the two payment advice lists as Module 6, Reports 16 and 17 in Report Names. Any
    ''' exception returns the default False.
    ''' </summary>
    Private Function Check11() As Boolean

        'Purpose: Function to add the payment advice records to the Report Names Table
        'Checks: 1. First check for preconditions
        '       2. If correct, check version number
        '       3. If necessary file changes

        'Adding records

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sNewAddition As String = ""
        Dim sIdentifier As String = ""
        Dim sCheckField As String = ""
        Dim sRepName As String = ""
        Dim sSQL As String = ""

        Dim sFieldDescription As String
        Dim sFieldDescriptionInt As String

        Dim nModule As Short
        Dim nReport As Short
        Dim nKey As Short


        Dim rsData As New DataView
        Dim udtFieldRows() As DataRow = Nothing
        Dim bCheck As Boolean
        Dim nLine As Integer

        '*****************************************************************************************

        Try
            sIdentifier = "11"

            sCheckTable = "Report Names"
            sCheckField = "PrimaryKey"


            'Add necessary new records
            nModule = 6
            nReport = 16
            nKey = 0

            Try


                ' Brackets are needed because the table name contains a space and Key is a
                ' reserved word.
                sSQL = "SELECT * "
                sSQL = sSQL & "FROM [" & sCheckTable & "] "
                sSQL = sSQL & "WHERE (([" & sCheckTable & "].[Module] = " & nModule & ")) "
                sSQL = sSQL & "AND (([" & sCheckTable & "].[Report] = " & nReport & ")) "
                sSQL = sSQL & "AND (([" & sCheckTable & "].[Key] = " & nKey & ")) "

                rsData = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                bCheck = (rsData.Count = 0)

            Catch ex As Exception

            End Try

            ' When rows are found they are already limited to Module 6 by the WHERE clause, so
            ' this test leaves bCheck False for any row returned. If the query itself threw,
            ' bCheck is still False and rsData holds no rows, so reading rsData(0) raises and the
            ' method returns False.
            If bCheck = False Then bCheck = Not (Val(rsData(0)("Module").ToString) = 6)

            ' Only the row for report 16 is looked up, but both report 16 and report 17 are
            ' inserted. An existing report 17 row with no report 16 row therefore gets a second
            ' copy.
            If bCheck Then

                ' Only indexes 16 and 17 are filled so that the array index equals the report
                ' number written below. Indexes 0 to 15 are left as Nothing and are never read.
                ReDim sRepNames(17)
                sRepNames(16) = "6PAYADV.LST"
                sRepNames(17) = "6PAYINT.LST"

                ' nLine is written as the Report number and also selects the file name and the
                ' description.
                For nLine = 16 To 17

                    ' utility function to simplify creation of utField arrays
                    Dim utilCreateutField As New CreateutField(g_nDatabaseType, DateFormat1)

                    With utilCreateutField
                        sFieldDescription = "Zahlungavis"
                        sFieldDescriptionInt = "Vergütungsauftrag"

                        sCheckField = sRepNames(nLine)


                        .SetSQLFields("Module", 6, 0)
                        .SetSQLFields("Report", nLine, 0)

                        ' Report 16 takes the first description and report 17 the second.
                        If nLine = 16 Then
                            .SetSQLFields("Name", sFieldDescription, 1)
                        Else
                            .SetSQLFields("Name", sFieldDescriptionInt, 1)
                        End If

                        .SetSQLFields("Filename", sRepNames(nLine), 1)
                        .SetSQLFields("Default", True, 3)
                        .SetSQLFields("Entered By", "APPRO", 1)
                        ' Today carries the date with no time part.
                        .SetSQLFields("Date Entered", Today, 2)

                        Erase arrField
                        arrField = .GetSQLFields

                        BLLDF.AddData(1, arrField, "Report Names")
                    End With
                Next nLine
            End If


            ' Erase leaves sRepNames as Nothing, so later code must not index it without filling
            ' it again.
            Erase sRepNames

            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function

    ''' <summary>
    ''' Adds DefaultPayCenter to Supplier Pay Centers, but only when FieldExists ends up False. All
    ''' errors are swallowed and nothing is returned.
    ''' </summary>
    Private Sub SupplierPay()
        Dim sSQLString As String
        Dim udtFieldRows As DataView
        Dim FieldExists As Boolean

        Try
            ' This probe only decides the value of FieldExists. An exception from the query leaves
            ' FieldExists at its default of False.
            sSQLString = "SELECT [Supplier Pay Centers].[DefaultPayCenter] FROM [Supplier Pay Centers];"
            udtFieldRows = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView
            FieldExists = (udtFieldRows IsNot Nothing)
            sSQLString = String.Empty
        Catch ex As Exception
        End Try
        ' Err.Clear resets only the legacy Err object. The Try blocks are what stop errors from
        ' reaching the caller.
        Err.Clear()
        Try

            If Not FieldExists Then
                If g_nDatabaseType = 0 Then
                    ' Only the server column is NOT NULL. The file database column accepts Null.
                    sSQLString = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN [DefaultPayCenter] BIT DEFAULT 0 NULL;"
                Else
                    sSQLString = "ALTER TABLE dbo.[Supplier Pay Centers] ADD [DefaultPayCenter] BIT NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQLString)
                Err.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds BranchIDNr to Supplier Pay Centers under the same FieldExists rule as SupplierPay. All
    ''' errors are swallowed.
    ''' </summary>
    Private Sub SupplierPayBr()
        Dim sSQLString As String
        Dim udtFieldRows As DataView
        Dim FieldExists As Boolean

        Try
            ' This probe only decides the value of FieldExists. An exception from the query leaves
            ' FieldExists at its default of False.
            sSQLString = "SELECT [Supplier Pay Centers].[BranchIDNr] FROM [Supplier Pay Centers];"
            udtFieldRows = BLLDF.ExecuteDataTable(1, sSQLString).DefaultView
            FieldExists = (udtFieldRows IsNot Nothing)
            sSQLString = String.Empty
        Catch ex As Exception
        End Try
        Err.Clear()
        Try

            If Not FieldExists Then
                If g_nDatabaseType = 0 Then
                    ' LONG on the file database and INT on the server are both 32-bit integers.
                    sSQLString = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN [BranchIDNr] LONG;"
                Else
                    sSQLString = "ALTER TABLE dbo.[Supplier Pay Centers] ADD [BranchIDNr] [INT];"
                End If
                BLLDF.ExecuteSQL(1, sSQLString)
                Err.Clear()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the Voucher and PayVoucher columns, each 35 characters, to the DTA, EZAG and PAIN
    ''' history tables that exist. Any exception returns False.
    ''' </summary>
    Public Function Check47() As Boolean

        'Purpose: Function to add voucher fields to the payment history Tables if they exist

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sSQLString As String
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean

        '*****************************************************************************************

        Try
            '******************************************
            ' If DTAHistory table exists, add potentially affected versions to script 
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory'")

            ' Each history table is handled only when it exists. A failing ALTER ends the method,
            ' so the tables after it are not touched and False is returned.
            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If DTAHistory table exists and DTAVoucher field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory' AND COLUMN_NAME = 'DTAVoucher'")

                ' SchemaTableT is read as it stood before this method ran, so a column added here
                ' is not visible to later lookups in the same snapshot.
                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                ' This resets the legacy Err object only; it has no effect on the Try/Catch
                ' handling around it.
                Err.Number = 0
                If bNewDBRecord Then 'If DTAVoucher field does not exist create it

                    If g_nDatabaseType = 0 Then
                        ' TEXT(35) on the file database and NVARCHAR(35) on the server give the
                        ' same maximum length.
                        sSQLString = "ALTER TABLE [DTAHistory] ADD COLUMN DTAVoucher TEXT(35);"
                    Else
                        sSQLString = "ALTER TABLE dbo.[DTAHistory] ADD DTAVoucher NVARCHAR(35)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
                '******************************************
                ' If DTAHistory table exists and DTAPayVoucher field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory' AND COLUMN_NAME = 'DTAPayVoucher'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If DTAPayVoucher field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [DTAHistory] ADD COLUMN [DTAPayVoucher] TEXT(35);"
                    Else
                        sSQLString = "ALTER TABLE dbo.[DTAHistory] ADD [DTAPayVoucher] NVARCHAR(35)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If
            '*********************************************************************************************************************************************
            '******************************************
            ' If EZAGHistory table exists, add potentially affected versions to script 
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If EZAGHistory table exists and EZAGVoucher field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory' AND COLUMN_NAME = 'EZAGVoucher'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If EZAGVoucher field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [EZAGHistory] ADD COLUMN EZAGVoucher TEXT(35);"
                    Else
                        sSQLString = "ALTER TABLE dbo.[EZAGHistory] ADD EZAGVoucher NVARCHAR(35)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
                '******************************************
                ' If EZAGHistory table exists and EZAGPayVoucher field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory' AND COLUMN_NAME = 'EZAGPayVoucher'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If EZAGPayVoucher field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [EZAGHistory] ADD COLUMN [EZAGPayVoucher] TEXT(35);"
                    Else
                        sSQLString = "ALTER TABLE dbo.[EZAGHistory] ADD [EZAGPayVoucher] NVARCHAR(35)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If
            '*********************************************************************************************************************************************
            '******************************************
            ' If PAINHistory table exists, add potentially affected versions to script 
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If PAINHistory table exists and PAINVoucher field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory' AND COLUMN_NAME = 'PAINVoucher'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If PAINVoucher field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [PAINHistory] ADD COLUMN PAINVoucher TEXT(35);"
                    Else
                        sSQLString = "ALTER TABLE dbo.[PAINHistory] ADD PAINVoucher NVARCHAR(35)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
                '******************************************
                ' If PAINHistory table exists and PAINPayVoucher field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory' AND COLUMN_NAME = 'PAINPayVoucher'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If PAINPayVoucher field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [PAINHistory] ADD COLUMN [PAINPayVoucher] TEXT(35);"
                    Else
                        sSQLString = "ALTER TABLE dbo.[PAINHistory] ADD [PAINPayVoucher] NVARCHAR(35)"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If
            '***************************************************************************
            Return True

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Adds DefaultPayCenter to Supplier Pay Centers from the schema snapshot. Unlike SupplierPay,
    ''' it does not query the table itself.
    ''' </summary>
    Public Function Check48() As Boolean

        'Purpose: Function to add fields to the Supplier Pay Centers Table is it exists

        'Adding fields

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean

        '*****************************************************************************************

        Try

            ' If Supplier Pay Centers table exists, add potentially affected versions to script 
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If Supplier Pay Centers table exists and DefaultPayCenter field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'DefaultPayCenter'")

                ' Zero matching rows means the column is missing. A second run therefore finds it
                ' and does nothing.
                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                Err.Number = 0
                If bNewDBRecord Then 'If DefaultPayCenter field does not exist create it

                    Dim sSQLString As String

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN DefaultPayCenter BIT DEFAULT 0 NULL;"
                    Else
                        ' On the server, NOT NULL with DEFAULT 0 gives every existing row the
                        ' value 0.
                        sSQLString = "ALTER TABLE dbo.[Supplier Pay Centers] ADD DefaultPayCenter BIT NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If

            End If

            Return True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Adds the integer column KreDTAGrp to MLK005 when the table exists and the column does not.
    ''' Any exception returns False.
    ''' </summary>
    Private Function Check81() As Boolean

        'Purpose: Function to add fields to the MLK005 Table is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String
        Dim sNewAddition As String
        Dim sIdentifier As String
        Dim sSQLString As String
        Dim udtFieldRows() As DataRow
        Dim sErrCode As String
        Dim bNewDBRecord As Boolean

        '*****************************************************************************************

        Try

            ' If MLK005 table exists, add potentially affected versions to script 
            sCheckTable = "MLK005"
            sIdentifier = "81"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If MLK005 table exists add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'KreDTAGrp'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist

                sErrCode = "Adding Field"

                If bNewDBRecord Then 'If KreDTAGrp field does not exist create it
                    sNewAddition = "KreDTAGrp"
                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [MLK005] ADD COLUMN KreDTAGrp LONG;"

                    Else
                        sSQLString = "ALTER TABLE dbo.[MLK005] ADD KreDTAGrp [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)

                    '************************************************************************************************
                End If


            End If

            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function

    ''' <summary>
    ''' Adds BkgSupVoucherNr, 20 characters, to MLG005T when the table exists and the column does
    ''' not. Any exception returns False.
    ''' </summary>
    Private Function Check80() As Boolean

        'Purpose: Function to add fields to the MLG005T Table is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String
        Dim sNewAddition As String
        Dim sIdentifier As String
        Dim sSQLString As String
        Dim udtFieldRows() As DataRow
        Dim sErrCode As String
        Dim bNewDBRecord As Boolean

        '*****************************************************************************************

        Try

            ' If MLG005T table exists, add potentially affected versions to script 
            sCheckTable = "MLG005T"
            sIdentifier = "80"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If MLG005T table exists add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgSupVoucherNr'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist

                sErrCode = "Adding Field"

                If bNewDBRecord Then 'If BkgSupVoucherNr field does not exist create it
                    sNewAddition = "BkgSupVoucherNr"
                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [MLG005T] ADD COLUMN BkgSupVoucherNr TEXT(20);"

                    Else
                        sSQLString = "ALTER TABLE dbo.[MLG005T] ADD BkgSupVoucherNr [nvarchar](20);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)

                    '************************************************************************************************
                End If

            End If

            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function

    ''' <summary>
    ''' Adds SupCO, 10 characters, to MLS001 when the table exists and the column does not. Any
    ''' exception returns False.
    ''' </summary>
    Private Function Check79() As Boolean

        'Purpose: Function to add fields to the MLS001 Table is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String
        Dim sNewAddition As String
        Dim sIdentifier As String
        Dim sSQLString As String
        Dim udtFieldRows() As DataRow
        Dim sErrCode As String
        Dim bNewDBRecord As Boolean

        '*****************************************************************************************

        Try

            ' If MLS001 table exists, add potentially affected versions to script 
            sCheckTable = "MLS001"
            sIdentifier = "79"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If MLS001 table exists add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'SupCO'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist

                sErrCode = "Adding Field"

                If bNewDBRecord Then 'If SupCO field does not exist create it
                    sNewAddition = "SupCO"
                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [MLS001] ADD COLUMN SupCO TEXT (10);"

                    Else
                        sSQLString = "ALTER TABLE dbo.[MLS001] ADD SupCO [nvarchar] (10);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                    '************************************************************************************************

                End If

            End If

            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function

    ''' <summary>
    ''' Adds SupCC, 10 characters, to MLS001 when the table exists and the column does not. Any
    ''' exception returns False.
    ''' </summary>
    Private Function Check78() As Boolean

        'Purpose: Function to add fields to the MLS001 Table is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String
        Dim sNewAddition As String
        Dim sIdentifier As String
        Dim sSQLString As String
        Dim udtFieldRows() As DataRow
        Dim sErrCode As String
        Dim bNewDBRecord As Boolean

        '*****************************************************************************************

        Try

            ' If MLS001 table exists, add potentially affected versions to script 
            sCheckTable = "MLS001"
            sIdentifier = "78"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If MLS001 table exists add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'SupCC'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist

                sErrCode = "Adding Field"

                If bNewDBRecord Then 'If SupCC field does not exist create it
                    sNewAddition = "SupCC"
                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [MLS001] ADD COLUMN SupCC TEXT (10);"

                    Else
                        sSQLString = "ALTER TABLE dbo.[MLS001] ADD SupCC [nvarchar] (10);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)

                    '************************************************************************************************

                End If

            End If

            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function

    ''' <summary>
    ''' Widens MLS001.Supvatnum to 30 characters when it is shorter. A missing table is skipped, and
    ''' any exception returns False.
    ''' </summary>
    Private Function Check77() As Boolean

        'Purpose: Function to extend the Supvatnum field of the MLS001 Table
        'Checks: 1. First check for preconditions
        '       2. If correct, check version number
        '       3. If necessary file changes

        'Returns: True if preconditions correct


        '*****************************************************************************************
        'Initialise Variables
        Dim bExtendField As Boolean
        Dim nExistingLength As Integer

        Dim sNewTable As String
        Dim sSQLString As String = ""
        Dim sIdentifier As String
        Dim udtFieldRows() As DataRow

        '*****************************************************************************************

        Try

            sNewTable = "MLS001"
            sIdentifier = "77"

            'Checks to see whether table exists
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001'")

            'If table exists, add potentially affected versions to script
            If udtFieldRows.Length > 0 Then

                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supvatnum'")

                ' If Supvatnum is missing, nothing is altered. A DBNull length makes the CType call
                ' throw, which returns False.
                If udtFieldRows.Length > 0 Then
                    nExistingLength = CType(udtFieldRows(0)("CHARACTER_MAXIMUM_LENGTH"), Integer)
                End If

                ' A length of 30 or more is left alone. For example, a column of 20 characters is
                ' altered to 30.
                bExtendField = udtFieldRows.Length > 0 AndAlso nExistingLength < 30

                If bExtendField Then

                    'Check if IntactDB
                    If g_nDatabaseType = 0 Then
                        ' Only types 0 and 1 set a statement here; any other type leaves
                        ' sSQLString as the empty string it was declared with.
                        sSQLString = "ALTER TABLE [MLS001] ALTER COLUMN [Supvatnum] TEXT(30);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLString = "ALTER TABLE dbo.[MLS001] ALTER COLUMN [Supvatnum] [NVARCHAR](30)"
                    End If

                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If

            Return True

        Catch ex As Exception

            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************

        End Try

    End Function

    ''' <summary>
    ''' Widens Pay Centers.[Bank Account] to 50 characters when it is shorter. A missing table is
    ''' skipped, and any exception returns False.
    ''' </summary>
    Private Function Check76() As Boolean

        'Purpose: Function to alter a field

        'Checks: 1. First check for preconditions
        '       2. If correct, check version number
        '       3. If necessary file changes

        'Returns: True if preconditions correct

        '*****************************************************************************************

        'Initialise Variables
        Dim sCheckTable As String
        Dim sSQLString As String = ""
        Dim sIdentifier As String
        Dim udtFieldRows() As DataRow
        Dim bExtendField As Boolean
        Dim nExistingLength As Integer

        Try

            sCheckTable = "Pay Centers"
            sIdentifier = "76"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Pay Centers'")

            If udtFieldRows.Length > 0 Then

                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Pay Centers' AND COLUMN_NAME = 'Bank Account'")

                If udtFieldRows.Length > 0 Then
                    nExistingLength = CType(udtFieldRows(0)("CHARACTER_MAXIMUM_LENGTH"), Integer)
                End If

                ' A length of 50 or more is left alone. For example, a Bank Account of 34
                ' characters becomes 50, and a missing column leaves the length at 0, so the ALTER
                ' is still attempted.
                bExtendField = nExistingLength < 50

                If bExtendField Then

                    'Check if IntactDB
                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [Pay Centers] ALTER COLUMN [Bank Account] TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        sSQLString = "ALTER TABLE dbo.[Pay Centers] ALTER COLUMN [Bank Account] [NVARCHAR](50)"
                    End If

                    BLLDF.ExecuteSQL(1, sSQLString)

                End If


            End If
            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the DeletedPay flag to each of the DTA, EZAG and PAIN history tables that exist. A
    ''' failing ALTER stops the remaining tables and returns False.
    ''' </summary>
    Private Function Check75() As Boolean

        'Purpose: Function to add fields to various tables is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sIdentifier As String = ""
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean
        Dim sSQLString As String = ""
        '*****************************************************************************************

        Try

            '******************************************
            ' If DTAHistory table exists, add potentially affected versions to script 
            sCheckTable = "DTAHistory"
            sIdentifier = "75"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If DTAHistory table exists and DTADeletedPay field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'DTAHistory' AND COLUMN_NAME = 'DTADeletedPay'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If DTADeletedPay field does not exist create it

                    If g_nDatabaseType = 0 Then
                        ' The file database column allows Null, while the server column is NOT
                        ' NULL with default 0.
                        sSQLString = "ALTER TABLE [DTAHistory] ADD COLUMN DTADeletedPay BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[DTAHistory] ADD DTADeletedPay [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If
            '*********************************************************************************************************************************************
            '******************************************
            ' If EZAGHistory table exists, add potentially affected versions to script 
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If EZAGHistory table exists and EZAGDeletedPay field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'EZAGHistory' AND COLUMN_NAME = 'EZAGDeletedPay'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If EZAGDeletedPay field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [EZAGHistory] ADD COLUMN EZAGDeletedPay BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[EZAGHistory] ADD EZAGDeletedPay [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If
            '*********************************************************************************************************************************************
            '******************************************
            ' If PAINHistory table exists, add potentially affected versions to script 
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If PAINHistory table exists and PAINDeletedPay field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'PAINHistory' AND COLUMN_NAME = 'PAINDeletedPay'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If PAINDeletedPay field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [PAINHistory] ADD COLUMN PAINDeletedPay BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[PAINHistory] ADD PAINDeletedPay [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
            End If
            '*********************************************************************************************************************************************

            Return True

        Catch
            '*****************************************************************************************
            'Handle any other Errors here
            '*****************************************************************************************
        End Try

    End Function

    ''' <summary>
    ''' Adds the NoAmount flag to Supplier Pay Centers when the table exists and the column does
    ''' not. Any exception returns False.
    ''' </summary>
    Private Function Check74() As Boolean

        'Purpose: Function to add fields to various tables is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sIdentifier As String = ""
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean
        Dim sSQLString As String = ""
        '*****************************************************************************************

        Try

            '******************************************
            ' If Supplier Pay Centers table exists, add potentially affected versions to script 
            sCheckTable = "Supplier Pay Centers"
            sIdentifier = "74"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If Supplier Pay Centers table exists and NoAmount field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'NoAmount'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If NoAmount field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN NoAmount BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[Supplier Pay Centers] ADD NoAmount [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If

            End If

            Return True

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Adds the 16Digit flag to Supplier Pay Centers when the table exists and the column does not.
    ''' Any exception returns False.
    ''' </summary>
    Private Function Check73() As Boolean

        'Purpose: Function to add fields to various tables is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sIdentifier As String = ""
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean
        Dim sSQLString As String = ""
        '*****************************************************************************************

        Try

            '******************************************
            ' If Supplier Pay Centers table exists, add potentially affected versions to script 
            sCheckTable = "Supplier Pay Centers"
            sIdentifier = "73"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If Supplier Pay Centers table exists and 16Digit field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = '16Digit'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If 16Digit field does not exist create it

                    If g_nDatabaseType = 0 Then
                        ' The brackets are required because the column name starts with a digit.
                        ' The schema lookup above needs none because the name is inside a quoted
                        ' literal.
                        sSQLString = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN [16Digit] BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[Supplier Pay Centers] ADD [16Digit] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If

            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds KreNoRound and then Krebranch to ReservedInvoice. If the first ALTER fails, the second
    ''' is not attempted and False is returned.
    ''' </summary>
    Private Function Check72() As Boolean

        'Purpose: Function to add fields to various tables is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sIdentifier As String = ""
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean
        Dim sSQLString As String = ""
        Dim sCheckField As String
        '*****************************************************************************************

        Try

            '******************************************
            ' If ReservedInvoice table exists, add potentially affected versions to script 
            sCheckTable = "ReservedInvoice"
            sIdentifier = "72"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If ReservedInvoice table exists and KreNoRound field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice' AND COLUMN_NAME = 'KreNoRound'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If KreNoRound field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [ReservedInvoice] ADD COLUMN KreNoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[ReservedInvoice] ADD KreNoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If
                '******************************************

                '******************************************
                ' If ReservedInvoice table exists and KreBranch field does not exist add potentially affected versions to script 
                sCheckField = "Krebranch"
                ' How the column name is matched follows SchemaTableT.CaseSensitive, so whether an
                ' existing KreBranch column matches Krebranch depends on that setting.
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'ReservedInvoice' AND COLUMN_NAME = '" & sCheckField & "'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If Krebranch field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [ReservedInvoice] ADD COLUMN [" & sCheckField & "] LONG;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[ReservedInvoice] ADD [" & sCheckField & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If

            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the KreNoRound flag to MLK005 when the table exists and the column does not. Any
    ''' exception returns False.
    ''' </summary>
    Private Function Check71() As Boolean

        'Purpose: Function to add fields to various tables is it exists

        'Adding field

        'Returns: True if preconditions correct

        '*****************************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sIdentifier As String = ""
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean
        Dim sSQLString As String = ""
        '*****************************************************************************************

        Try

            '******************************************
            ' If MLK005 table exists, add potentially affected versions to script 
            sCheckTable = "MLK005"
            sIdentifier = "71"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLK005'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If MLK005 table exists and KreNoRound field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'MLK005' AND COLUMN_NAME = 'KreNoRound'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If KreNoRound field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [MLK005] ADD COLUMN KreNoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[MLK005] ADD KreNoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If

            End If

            Return True

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "Check AP Version 6"
    ''' <summary>
    ''' Adds the KundenNrPosFlag flag to Supplier Pay Centers when the table exists and the column
    ''' does not. Any exception returns False.
    ''' </summary>
    Private Function Check70() As Boolean

        'Purpose: Function to add Supplier Pay Centers fields if it exists
        'Checks: 1. First check for preconditions
        '       2. If correct, check version number
        '       3. If necessary file changes

        '*****************************************************************************
        'Initialise Variables
        Dim sCheckTable As String = ""
        Dim sIdentifier As String = ""
        Dim udtFieldRows() As DataRow
        Dim bNewDBRecord As Boolean
        Dim sSQLString As String = ""
        '*****************************************************************************************

        Try

            '******************************************
            ' If Supplier Pay Centers table exists, add potentially affected versions to script 
            sCheckTable = "Supplier Pay Centers"
            sIdentifier = "70"
            udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers'")

            If udtFieldRows.Length > 0 Then

                '******************************************
                ' If Supplier Pay Centers table exists and KundenNrPosFlag field does not exist add potentially affected versions to script 
                udtFieldRows = SchemaTableT.Select("TABLE_NAME = 'Supplier Pay Centers' AND COLUMN_NAME = 'KundenNrPosFlag'")

                bNewDBRecord = (udtFieldRows.Length <= 0) ' Column does not exist
                If bNewDBRecord Then 'If KundenNrPosFlag field does not exist create it

                    If g_nDatabaseType = 0 Then
                        sSQLString = "ALTER TABLE [Supplier Pay Centers] ADD COLUMN KundenNrPosFlag BIT DEFAULT 0 NULL;"
                    Else
                        sSQLString = "ALTER TABLE dbo.[Supplier Pay Centers] ADD KundenNrPosFlag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQLString)
                End If

            End If

            Return True

        Catch ex As Exception

        End Try

    End Function

#End Region

End Class
