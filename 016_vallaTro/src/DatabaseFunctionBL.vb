' Gives callers one business-layer entry point to the database: each public method forwards to a
' DatabaseFunctionDA instance, passing nWhat to pick the connection slot (DB_MAIN or DB_COMPANY).
' For table creation, deletion and connection setup it also passes the engine number fixed when
' the object is constructed. That engine number decides how TableExists and StoredProExists probe
' for objects: catalog queries on engine 1, and a trial SELECT otherwise. Validated adds and
' updates run ValidData first, which writes error codes back into the caller's field array, and
' only then hand the fields to the data layer.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.Common
Imports System.Data.SqlClient
Imports fennoNex
Imports melraNo

Public Class DatabaseFunctionBL
    ' Database slots (nWhat) and engine numbers (nDatabase) as the callers name them.
    Public Const DB_MAIN As Integer = 0
    Public Const DB_COMPANY As Integer = 1
    ''' <summary>
    ''' Alias for the company slot, so ledger callers and DB_COMPANY reach the same connection,
    ''' value 1.
    ''' </summary>
    Public Const lta_Ledger As Integer = DB_COMPANY
    Public Const DATABASE_ACCESS As Integer = 0
    ''' <summary>
    ''' Engine number 1 is the value TableExists and StoredProExists test for to use SQL Server
    ''' catalog queries; any other number takes the trial-SELECT path.
    ''' </summary>
    Public Const DATABASE_SQLSERVER As Integer = 1

    ''' <summary>
    ''' Enum members take their values from the constants above, so DATABASE_TYPE.ACCESS,
    ''' DatabaseType.FA and the DF_dataBase members convert to the same integers callers pass as
    ''' nDatabase or nWhat.
    ''' </summary>
    Public Enum DATABASE_TYPE
        ACCESS = DATABASE_ACCESS
    End Enum

    Public Enum DatabaseType
        FA = DB_COMPANY
    End Enum

    Public Enum DF_dataBase
        DatabaseParty = DB_MAIN
        DatabaseBooks = DB_COMPANY
    End Enum

    ' Upgrade steps are numbered from 0.
    Public Enum TABLE_STRUCTURE
        TS1 = 0
    End Enum

    ''' <summary>
    ''' Engine number given to the constructor; nothing else assigns it, so one instance always
    ''' works with one engine kind.
    ''' </summary>
    Private _nDatabase As Integer

    ''' <summary>
    ''' Data-access object each instance creates for itself; every database operation in this class
    ''' goes through it.
    ''' </summary>
    Private DAD As New DatabaseFunctionDA

    Public Sub CheckOpenFormsTable(ByVal nDatabaseType As Short)

        DAD.CheckOpenFormsTable(nDatabaseType)

    End Sub
    ''' <summary>
    ''' Passes the stored engine number along with the slot so the data layer can build the table
    ''' for that engine; the Boolean result comes straight from it.
    ''' </summary>
    Public Function CreateTable(ByVal nWhat As Integer, ByVal Table As innGlobal.TableType) As Boolean

        Return DAD.CreateTable(nWhat, _nDatabase, Table)

    End Function

    Public Function DeleteTable(ByVal nWhat As Integer, ByVal Table As String) As Object

        Return DAD.DeleteTable(nWhat, _nDatabase, Table)

    End Function

    ''' <summary>
    ''' The engine number sent down is the one from the constructor, not a parameter, so callers
    ''' choose the engine by which instance they use.
    ''' </summary>
    Public Function InitDB(ByVal nWhat As Integer, ByVal Factory As Integer, ByVal sServer As String, ByVal sCatalog As String, ByVal sUser As String, ByVal sPass As String, ByVal bWinAuthentication As Boolean) As Boolean

        Dim bReturn As Boolean
        bReturn = DAD.InitDB(nWhat, _nDatabase, Factory, sServer, sCatalog, sUser, sPass, bWinAuthentication)
        Return bReturn

    End Function

    ''' <summary>
    ''' Any exception from closing is swallowed, so callers cannot tell whether the connection
    ''' actually closed.
    ''' </summary>
    Public Sub CloseDB(ByVal nWhat As Short)
        Try

            '++++++++++++++++++++++++++++++++++++++++++++++
            '+++ Closes Connection to Database  +++++++++++
            '++++++++++++++++++++++++++++++++++++++++++++++
            DAD.CloseDB(nWhat)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns False on any exception, because the function result keeps its default when the Catch
    ''' runs.
    ''' </summary>
    Public Function TableExists(ByVal nWhat As Integer, ByVal sTable As String) As Boolean

        Try
            Dim ds As New DataSet
            Dim dv As DataView
            Dim sSQL As String
            ' Three escapings for three contexts: sIdent doubles ] for a bracketed name, sQuoted
            ' also doubles ' because that bracketed name sits inside an N'...' literal, and
            ' sLiteral doubles only quotes. Example: a]b'c gives sIdent a]]b'c and sQuoted
            ' a]]b''c.
            Dim sIdent As String = Replace(sTable, "]", "]]")
            Dim sQuoted As String = Replace(sIdent, "'", "''")
            Dim sLiteral As String = Replace(sTable, "'", "''")

            If _nDatabase = 1 Then

                sSQL = "SELECT * FROM dbo.sysobjects "
                sSQL &= "WHERE ((id = object_id(N'[dbo].[" & sQuoted & "]'))) "
                sSQL &= "AND ((OBJECTPROPERTY(id, N'IsUserTable') = 1)) "

                dv = DAD.ExecuteDataSet(nWhat, sSQL).Tables(0).DefaultView
                TableExists = dv.Count > 0

                If TableExists = True Then Exit Function

                ' Falls back to temporary tables. LIKE makes % and _ in the name act as wildcards,
                ' and only quotes are doubled because the name sits in a string literal, not in
                ' brackets.
                sSQL = "SELECT [name] FROM tempdb.sys.tables WHERE [name] Like '" & sLiteral & "'"

                dv = DAD.ExecuteDataSet(nWhat, sSQL).Tables(0).DefaultView
                TableExists = dv.Count > 0
            Else
                ' On other engines existence is inferred from whether a one-row SELECT on the
                ' bracketed name succeeds.
                sSQL = "SELECT TOP 1 *  FROM [" & sIdent & "] "

                dv = Nothing
                dv = DAD.ExecuteDataSet(nWhat, sSQL).Tables(0).DefaultView
                ' The DefaultView of a returned table is not Nothing, so reaching this line yields
                ' True; False comes only from the Catch path.
                TableExists = dv IsNot Nothing
            End If

        Catch ex As Exception

        End Try

    End Function

    Public Function StoredProExists(ByVal nWhat As Integer, ByVal sTable As String) As Boolean

        Try
            Dim ds As New DataSet
            Dim dv As DataView
            Dim sSQL As String
            Dim sIdent As String = Replace(sTable, "]", "]]")
            Dim sQuoted As String = Replace(sIdent, "'", "''")

            ' Same catalog query as TableExists but filtered on IsProcedure, with no tempdb
            ' fallback.
            If _nDatabase = 1 Then

                sSQL = "SELECT * FROM dbo.sysobjects "
                sSQL &= "WHERE ((id = object_id(N'[dbo].[" & sQuoted & "]'))) "
                sSQL &= "AND ((OBJECTPROPERTY(id, N'IsProcedure') = 1)) "

                dv = DAD.ExecuteDataSet(nWhat, sSQL).Tables(0).DefaultView
                StoredProExists = dv.Count > 0
            Else
                ' On other engines the name is probed as a table source, exactly as TableExists
                ' does.
                sSQL = "SELECT TOP 1 *  FROM [" & sIdent & "] "

                dv = Nothing
                dv = DAD.ExecuteDataSet(nWhat, sSQL).Tables(0).DefaultView
                StoredProExists = dv IsNot Nothing
            End If

        Catch ex As Exception

        End Try

    End Function

    Public Function ExecuteDataSet(ByVal nWhat As Integer, ByVal sWhatSQL As String) As DataSet

        '++++++++++++++++++++++++++++++++++++++
        '+++ retrieve data and add to dataset +
        '++++++++++++++++++++++++++++++++++++++
        Return DAD.ExecuteDataSet(nWhat, sWhatSQL)

    End Function

    Public Sub ExecuteSQL(ByVal nWhat As Integer, ByVal sWhatSQL As String)

        '++++++++++++++++++++++++++++++++++++++++++
        '+++++++++ execute SQL statement    +++++++
        '++++++++++++++++++++++++++++++++++++++++++
        DAD.ExecuteSQL(nWhat, sWhatSQL)

    End Sub
    Public Sub ExecuteSQLParam(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal cmdParms As DbParameter())

        '++++++++++++++++++++++++++++++++++++++++++
        '+++++++++ execute SQL statement    +++++++
        '++++++++++++++++++++++++++++++++++++++++++
        DAD.ExecuteSQLParam(nWhat, sWhatSQL, cmdParms)

    End Sub

    Public Function ExecuteDataTable(ByVal nWhat As Integer, ByVal sWhatSQL As String) As DataTable

        '++++++++++++++++++++++++++++++++++
        '+++ retrieve Data into datatable +
        '++++++++++++++++++++++++++++++++++
        Dim dsData As New DataSet

        dsData = New DataSet

        dsData = DAD.ExecuteDataSet(nWhat, sWhatSQL)

        ' Only the first result table is returned; a DataSet without tables makes this indexing
        ' throw to the caller.
        Return dsData.Tables(0)

    End Function

    Public Function ExecuteStoredProcedureData(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal cmdParms As DbParameter()) As DataTable

        '++++++++++++++++++++++++++++++++++
        '+++ retrieve Data into datatable +
        '++++++++++++++++++++++++++++++++++
        Dim dsData As New DataSet

        ' Procedure names arrive without schema or prefix; for example "GetItems" becomes
        ' "dbo.inn_GetItems".
        sWhatSQL = "dbo.inn_" & sWhatSQL
        dsData = New DataSet

        dsData = DAD.ExecuteDataSetSP(nWhat, sWhatSQL, cmdParms)

        Return dsData.Tables(0)

    End Function

    Public Function ExecuteStoredProcedureValue(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal cmdParms As DbParameter()) As Integer

        '++++++++++++++++++++++++++++++++++
        '+++ retrieve Data into datatable +
        '++++++++++++++++++++++++++++++++++
        Try

            sWhatSQL = "dbo.inn_" & sWhatSQL
            Dim dsData As New DataSet


        Catch ex As Exception

        End Try

        ' The call sits outside the Try, so errors from the data layer reach the caller; the Try
        ' above only guards the name prefixing.
        Return DAD.ExecuteDataSetSPValue(nWhat, sWhatSQL, cmdParms)

    End Function

    Public Function SetMivelorAppRole(ByVal nWhat As Integer) As Boolean

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+++ Activate Application Role for FTAccess database  +++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Return DAD.SetMivelorAppRole(nWhat)

    End Function

    Public Function SelectDataSet(ByVal nWhat As Integer, ByVal arrFields As innGlobal.utField(), ByVal sTable As String, ByVal arrWhere As innGlobal.utField(), ByVal arrOrder As innGlobal.utField()) As DataSet

        '+++++++++++++++++++++++++++++++++++++++
        '+++ perform fields select        +++++++
        '+++++++++++++++++++++++++++++++++++++++
        Return DAD.SelectDataSet(nWhat, arrFields, sTable, arrWhere, arrOrder)

    End Function

    ''' <summary>
    ''' Same select as SelectDataSet, reduced to its first result table.
    ''' </summary>
    Public Function SelectDataTable(ByVal nWhat As Integer, ByVal arrFields As innGlobal.utField(), ByVal sTable As String, ByVal arrWhere As innGlobal.utField(), ByVal arrOrder As innGlobal.utField()) As DataTable

        '+++++++++++++++++++++++++++++++++++++++
        '+++ perform fields select        +++++++
        '+++++++++++++++++++++++++++++++++++++++
        Dim dsData As New DataSet

        dsData = New DataSet
        dsData = DAD.SelectDataSet(nWhat, arrFields, sTable, arrWhere, arrOrder)

        Return dsData.Tables(0)

    End Function

    ''' <summary>
    ''' Forwards to the same data-layer method as SelectDataSet; only the parameter name differs.
    ''' </summary>
    Public Function SelectDataSetA(ByVal nWhat As Integer, ByVal arrFields As innGlobal.utField(), ByVal sFrom As String, ByVal arrWhere As innGlobal.utField(), ByVal arrOrder As innGlobal.utField()) As DataSet

        '+++++++++++++++++++++++++++++++++++++++
        '+++ perform fields select        +++++++
        '+++++++++++++++++++++++++++++++++++++++
        Return DAD.SelectDataSet(nWhat, arrFields, sFrom, arrWhere, arrOrder)

    End Function

    Public Function SelectDataTableA(ByVal nWhat As Integer, ByVal arrFields As innGlobal.utField(), ByVal sFrom As String, ByVal arrWhere As innGlobal.utField(), ByVal arrOrder As innGlobal.utField()) As DataTable

        '+++++++++++++++++++++++++++++++++++++++
        '+++ perform fields select        +++++++
        '+++++++++++++++++++++++++++++++++++++++
        Dim dsData As New DataSet

        dsData = New DataSet
        dsData = DAD.SelectDataSet(nWhat, arrFields, sFrom, arrWhere, arrOrder)

        Return dsData.Tables(0)

    End Function

    Public Sub AddData(ByVal nWhat As Integer, ByVal arrFields As innGlobal.utField(), ByVal sTable As String)

        '++++++++++++++++++++++++++++++++++++++
        '+++ Add Data to database table    +++
        '++++++++++++++++++++++++++++++++++++++
        DAD.AddData(nWhat, arrFields, sTable)

    End Sub

    Public Sub UpdateData(ByVal nWhat As Integer, ByVal arrFields As innGlobal.utField(), ByVal sTable As String, ByVal arrWhere As innGlobal.utField())

        '++++++++++++++++++++++++++++++++++++++
        '+++ Update Data in database table  +++
        '++++++++++++++++++++++++++++++++++++++
        DAD.UpdateData(nWhat, arrFields, sTable, arrWhere)

    End Sub

    Public Sub DeleteData(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere As innGlobal.utField())

        '++++++++++++++++++++++++++++++++++++++
        '+++ Delete Data from database table  + 
        '++++++++++++++++++++++++++++++++++++++
        DAD.DeleteData(nWhat, sTable, arrWhere)

    End Sub

    Public Sub DeleteDataParticular(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere As innGlobal.utField())

        '++++++++++++++++++++++++++++++++++++++++++++++++++
        '+++ Delete Data from particular database table  + 
        '++++++++++++++++++++++++++++++++++++++++++++++++++
        DAD.DeleteDataParticular(nWhat, sTable, arrWhere)

    End Sub

    ''' <summary>
    ''' The engine number is fixed here and nowhere else.
    ''' </summary>
    Sub New(ByVal nDatabase As Integer)

        '+++ Class contains database functions for mivelor Database +++
        _nDatabase = nDatabase

    End Sub

    ''' <summary>
    ''' arrFields is ByRef so the Err codes set by ValidData stay visible to the caller. When
    ''' validation fails, execution leaves the Try without a Return and the function yields its
    ''' default False; an exception while inserting also gives False.
    ''' </summary>
    Public Function AddDataWithValidation(ByVal nWhat As Integer, ByRef arrFields As innGlobal.utField(), ByVal sTable As String, ByVal sWhatSQL As String) As Boolean

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+++ Add Record after validating with the ValidateRecord +
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try
            If ValidData(nWhat, True, sWhatSQL, arrFields) = True Then
                DAD.AddData(nWhat, arrFields, sTable)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Mirrors AddDataWithValidation with bADD False, so sWhatSQL has to find the record; the
    ''' update itself is limited by arrWhere, not by sWhatSQL.
    ''' </summary>
    Public Function UpdateDataWithValidation(ByVal nWhat As Integer, ByRef arrFields As innGlobal.utField(), ByVal sTable As String, ByVal arrWhere As innGlobal.utField(), ByVal sWhatSQL As String) As Boolean

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+++ Update existing Record after validating with the ValidateRecord +
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try
            If ValidData(nWhat, False, sWhatSQL, arrFields) = True Then
                DAD.UpdateData(nWhat, arrFields, sTable, arrWhere)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The function name doubles as a failure flag: it starts False, any failed check sets it True,
    ''' and the last line inverts it, so True means valid. Err codes written: 3 for an empty
    ''' required field, 2 when an update finds no row, 1 when an add finds one; existence codes
    ''' always go on element 0.
    ''' </summary>
    Public Function ValidData(ByVal nWhat As Integer, ByVal bADD As Boolean, ByVal sWhatSQL As String, ByRef arrFields As innGlobal.utField()) As Boolean

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '+++ Validate Record before add or update with +++++++++++++
        '+++ 1. Check that no required fields are empty  ++++++++++++
        '+++ 2. if bADD=1, check that record does not exist ++++++++
        '+++ 3. if bADD=0, check that record does exist         ++++++
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Try

            '+++ Check that no required fields are empty    
            Dim i As Integer
            ' Every field is checked even after one fails, so several fields can carry Err 3 at
            ' once. Example: a required numeric field with Value "0" and AutoInc False gets Err 3
            ' and the function returns False; with AutoInc True the same field passes.
            For i = 0 To UBound(arrFields)
                If arrFields(i).Validate = True Then
                    If arrFields(i).bNum = True Then
                        ' A non-numeric value makes CDbl throw, and the catch then marks the
                        ' record as failing.
                        If CDbl(arrFields(i).Value) = 0.0 Then
                            If Not arrFields(i).AutoInc Then
                                arrFields(i).Err = 3
                                ValidData = True
                            End If
                        End If
                    Else

                        'check for empty strings

                        If arrFields(i).Value = "''" Then
                            ' Text is compared with the two-quote literal '' rather than an empty
                            ' string, so empty text is expected already quoted for SQL; a plain
                            ' empty string or Nothing passes this check.
                            arrFields(i).Err = 3
                            ValidData = True
                        End If
                    End If
                End If
            Next

            '+++ Verify Table's status    
            If Not sWhatSQL = "" Then
                Dim ds As DataSet
                Dim dt As DataTable
                ds = New DataSet

                ' An empty sWhatSQL skips this existence check; otherwise only the row count of
                ' its first result table matters.
                ds = DAD.ExecuteDataSet(nWhat, sWhatSQL)

                'get data in datatable
                dt = ds.Tables(0)

                ' Update path: the record has to exist already, so zero rows is a failure (Err 2
                ' on the first field).
                If Not bADD Then
                    '+++ Records must exist
                    If dt.Rows.Count <= 0 Then
                        arrFields(0).Err = 2
                        ValidData = True
                    End If
                Else
                    '+++ Records must not exists
                    If dt.Rows.Count > 0 Then
                        arrFields(0).Err = 1
                        ValidData = True
                    End If
                End If

            End If

        Catch ex As Exception
            ' Any exception, including a non-numeric value in a numeric field, counts as failed
            ' validation.
            ValidData = True
        End Try

        ' Inverts the failure flag into the success result.
        Return Not ValidData

    End Function

    Public Function CheckFieldSize(ByVal nDatabasetype As Short, ByVal sTablename As String, ByVal sField As String) As Integer
        Try
            ' Returns 0 when the data layer throws, as the result keeps its default.
            CheckFieldSize = DAD.CheckFieldSize(nDatabasetype, sTablename, sField)
        Catch ex As Exception
        End Try
    End Function
End Class

''' <summary>
''' Connection slots under the name the stock-table updates use (ctsStocks): the data is the company catalog.
''' </summary>
Public Class mivelorConnection
    ''' <summary>
    ''' Equals DB_COMPANY (1), so passing it as nWhat selects the same connection slot.
    ''' </summary>
    Public Const eConnectionType_Data As Integer = DatabaseFunctionBL.DB_COMPANY
End Class
