Imports System.Data.Common
Imports melraNo

''' <summary>
''' Holds four database connections, chosen by index, and turns table layouts and field arrays into
''' SQL text for them. A database type of 1 produces SQL Server syntax; any other value produces
''' Jet/Access syntax. Nearly every method swallows its own exceptions, so failures show up only as
''' False, Nothing or an empty result.
''' </summary>
Public Class DatabaseFunctionDA

    ''' <summary>
    ''' The four connection slots, addressed by the nWhat argument of almost every method: 0 DBMain,
    ''' 1 DBCompany, 2 DBTemp, 3 DBRes. InitDB fills a slot and CloseDB empties it. They are typed
    ''' Object, so each member call on them is late bound and resolved only at run time.
    ''' </summary>
    Private DBMain As Object
    Private DBCompany As Object
    Private DBTemp As Object
    Private DBRes As Object
    ''' <summary>
    ''' The connection picked by the latest Select Case on nWhat. It is shared by all methods and
    ''' never reset, so an nWhat outside 0 to 3 leaves the previous selection in place and the call
    ''' runs against whatever connection was used last.
    ''' </summary>
    Private DB As Object

    Public Function SetMivelorAppRole(ByVal DB As Object) As Boolean
        Try

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Makes sure the company database has an "Open Forms" table. An existing table gets an ID
    ''' identity column added. A missing table is created with two text columns and a two-column
    ''' index. nDatabaseType only picks the SQL dialect; the existence check and the creation both
    ''' use slot 1.
    ''' </summary>
    Public Sub CheckOpenFormsTable(ByVal nDatabaseType As Short)
        Dim SQL As String
        Dim newTable As innGlobal.TableType
        ' Vi kollar i statustabellen så formulärkoden kör
        Try
            ' On an existing table the ALTER is attempted on every call. An exception from it,
            ' such as when the column is already there, goes to the empty Catch below.
            If TableExists(1, "Open Forms") Then
                SQL = "ALTER TABLE dbo.[Open Forms] ADD "
                SQL = SQL & "ID int NOT NULL IDENTITY (1, 1) "
                DBCompany.ExecuteSQL(SQL)
            Else
                ' Layout for a new table: two nvarchar/TEXT(25) columns and one index over both.
                ' It has no ID column, unlike an existing table after the ALTER above.
                With newTable
                    ReDim .Fields(1)
                    ReDim .Indexes(0)
                    ReDim .Indexes(0).Fields(1)
                    .Name = "Open Forms"
                    .Fields(0).Name = "ID Nr"
                    ' Type code 130 is the one CreateTableSQL maps to nvarchar(Len) on SQL Server
                    ' and TEXT(Len) on Jet.
                    .Fields(0).Type = 130
                    .Fields(0).Len = 25
                    .Fields(1).Name = "Record Nr"
                    .Fields(1).Type = 130
                    .Fields(1).Len = 25
                    .Indexes(0).Name = "IDRecNrKey"
                    .Indexes(0).Fields(0).Name = "ID Nr"
                    .Indexes(0).Fields(1).Name = "Record Nr"
                    ' PrimaryKey False makes CreateTableSQL emit a plain non-unique index, so the
                    ' same ID Nr/Record Nr pair may occur more than once.
                    .Indexes(0).PrimaryKey = False
                    .SetDefault = False
                End With
                ' Passes 1 so the table goes into the company slot, the same one TableExists
                ' checked above.
                Call CreateTable(1, nDatabaseType, newTable)
            End If
            ' Err.Clear resets only the legacy VB Err object. It does not affect the Try/Catch
            ' handling here.
            Err.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Points the shared DB field at the chosen slot and hands it, with the layout, to
    ''' CreateTableSQL. The result is that method's True or False.
    ''' </summary>
    Public Function CreateTable(ByVal nWhat As Integer, ByVal nWhatDatabaseType As Integer, ByVal Table As innGlobal.TableType) As Boolean
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
        Catch ex As Exception
        End Try

        ' Sits outside the Try. If the chosen slot was never opened, DB is Nothing, and
        ' CreateTableSQL's first ExecuteSQL throws inside its own Try, which makes it return
        ' False.
        Return CreateTableSQL(nWhatDatabaseType, DB, Table)
    End Function
    ''' <summary>
    ''' Creates a table in three steps: CREATE TABLE, then one CREATE INDEX per named index, then
    ''' (SQL Server only) one ALTER adding zero defaults for bit columns. Any exception returns
    ''' False. Statements that already ran are not undone, so False can leave a table behind without
    ''' its indexes.
    ''' </summary>
    Private Function CreateTableSQL(ByVal nWhatDatabaseType As Integer, ByVal DB As Object, ByVal WhatTable As innGlobal.TableType) As Boolean
        Dim SQL As String
        Dim i As Integer
        Dim J As Integer
        Dim Comma As Boolean
        Dim IndexUBound As Integer

        J = 0
        i = 0
        Comma = False
        Try

            ' Type 1 builds T-SQL with a dbo schema, bracketed types and ON [PRIMARY]. Every other
            ' value builds Jet DDL in the Else branch.
            If nWhatDatabaseType = 1 Then
                SQL = "CREATE TABLE [dbo].[" & WhatTable.Name & "] ( "
                For i = 0 To UBound(WhatTable.Fields)
                    ' Comma starts False, so the separator is written before every column except
                    ' the first, giving "( [a] ..., [b] ...".
                    If Comma Then SQL = SQL & ", "
                    Comma = True
                    ' Maps the layout's numeric type codes to SQL types: 130 nvarchar(Len), 7
                    ' datetime, 11 bit NOT NULL, 5 float, 2 smallint, 3 int, 203 ntext.
                    Select Case WhatTable.Fields(i).Type
                        Case 130
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "[nvarchar] (" & WhatTable.Fields(i).Len & ") "
                            ' Text columns get an explicit case-insensitive collation and allow
                            ' NULL, whatever the database default is.
                            SQL = SQL & "COLLATE SQL_Latin1_General_CP1_CI_AS NULL  "
                        Case 7
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [datetime] NULL "
                        Case 11
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [bit] NOT NULL "
                        Case 5
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [float] NULL "
                        Case 2
                            ' An auto-increment column becomes IDENTITY with no NULL clause. An
                            ' ordinary smallint column is nullable.
                            If WhatTable.Fields(i).AuotoInc = True Then
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [smallint] " & " IDENTITY "
                            Else
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [smallint] NULL "
                            End If
                        Case 3
                            If WhatTable.Fields(i).AuotoInc = True Then
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [int] " & " IDENTITY "
                            Else
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [int] NULL "
                            End If

                        Case 203
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] [ntext] "
                            SQL = SQL & "COLLATE SQL_Latin1_General_CP1_CI_AS NULL "


                        ' An unknown type code adds no column text. It fires an assertion in debug
                        ' builds and beeps, while the comma flag stays set for the next column.
                        Case Else
                            System.Diagnostics.Debug.Assert(False)
                            Beep()
                    End Select
                Next
                ' For the Open Forms layout the statement so far reads "CREATE TABLE [dbo].[Open
                ' Forms] ( [ID Nr] [nvarchar] (25) COLLATE ... NULL  , [Record Nr] [nvarchar] (25)
                ' COLLATE ... NULL  ) ON [PRIMARY] ".
                SQL = SQL & ") ON [PRIMARY] "

                ' The table must exist before any index or default can be added to it, so this
                ' runs first.
                DB.ExecuteSQL(SQL)
                ' Indexes
                IndexUBound = -1
                ' A layout with no Indexes array keeps IndexUBound at -1 and skips the index step,
                ' instead of letting UBound throw on Nothing.
                If WhatTable.Indexes IsNot Nothing Then IndexUBound = UBound(WhatTable.Indexes)
                If IndexUBound >= 0 Then
                    For i = 0 To UBound(WhatTable.Indexes)
                        ' A slot that the layout leaves unnamed holds no index.
                        If WhatTable.Indexes(i).Name = "" Then Continue For
                        ' PrimaryKey only makes the index UNIQUE NONCLUSTERED. No PRIMARY KEY
                        ' constraint is created on SQL Server.
                        If WhatTable.Indexes(i).PrimaryKey Then
                            SQL = "CREATE UNIQUE NONCLUSTERED "
                        Else
                            SQL = "CREATE NONCLUSTERED "
                        End If
                        ' The index name is not bracketed, so it must be a plain identifier. For
                        ' Open Forms this gives "CREATE NONCLUSTERED INDEX IDRecNrKey ON dbo.[Open
                        ' Forms] ([ID Nr] , [Record Nr] ) ON [PRIMARY] ".
                        SQL = SQL & "INDEX " & WhatTable.Indexes(i).Name & " " & "ON dbo.[" & WhatTable.Name & "] "
                        SQL = SQL & "("
                        Comma = False
                        J = 0
                        ' Comma is reset for each index so that each column list starts without a
                        ' separator.
                        For J = 0 To UBound(WhatTable.Indexes(i).Fields)
                            If Comma Then SQL = SQL & ", "
                            Comma = True
                            SQL = SQL & "[" & WhatTable.Indexes(i).Fields(J).Name & "] "
                        Next J
                        SQL = SQL & ") " & "ON [PRIMARY] "
                        DB.ExecuteSQL(SQL)
                    Next
                End If
                ' BitDefault lists column names that get a DEFAULT (0) constraint. A Nothing array
                ' skips this step, just as for the indexes.
                IndexUBound = -1
                If WhatTable.BitDefault IsNot Nothing Then IndexUBound = UBound(WhatTable.BitDefault)
                If IndexUBound >= 0 Then
                    i = 0
                    For i = 0 To UBound(WhatTable.BitDefault)
                        ' Every constraint is collected into a single ALTER. For table T with
                        ' BitDefault {"A","B"} the statement is "ALTER TABLE [dbo].[T] ADD
                        ' CONSTRAINT [DF_T_A] DEFAULT (0) FOR [A], CONSTRAINT [DF_T_B] DEFAULT (0)
                        ' FOR [B]".
                        If i = 0 Then
                            SQL = "ALTER TABLE [dbo].[" & WhatTable.Name & "] ADD "
                            SQL = SQL & "CONSTRAINT [DF_" & WhatTable.Name & "_" & WhatTable.BitDefault(i) & "] DEFAULT (0) " & "FOR [" & WhatTable.BitDefault(i) & "]"
                        Else
                            SQL = SQL & ", " & "CONSTRAINT [DF_" & WhatTable.Name & "_" & WhatTable.BitDefault(i) & "] DEFAULT (0) " & "FOR [" & WhatTable.BitDefault(i) & "]"
                        End If
                    Next
                    ' One round trip for all defaults. If any single constraint fails, none of
                    ' them is added.
                    DB.ExecuteSQL(SQL)
                End If
            Else
                ' Jet branch: no schema prefix or filegroup, with the same type codes mapped to
                ' Access types.
                SQL = "CREATE TABLE " & "[" & WhatTable.Name & "] ( "
                For i = 0 To UBound(WhatTable.Fields)
                    If Comma Then SQL = SQL & ", "
                    Comma = True
                    Select Case WhatTable.Fields(i).Type
                        Case 130
                            ' Code 130 becomes TEXT(Len). On this branch text columns get no
                            ' collation or NULL clause.
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "TEXT(" & WhatTable.Fields(i).Len & ") "
                        Case 7
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "DATE "
                        Case 11
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "BIT "
                        Case 5
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "DOUBLE "
                        Case 2
                            ' Jet's AUTOINCREMENT is used for both smallint (2) and int (3)
                            ' auto-increment fields, so the stored type is the same for either
                            ' code.
                            If WhatTable.Fields(i).AuotoInc = True Then
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "AUTOINCREMENT "
                            Else
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "SMALLINT "
                            End If
                        Case 3
                            If WhatTable.Fields(i).AuotoInc = True Then
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "AUTOINCREMENT "
                            Else
                                SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "LONG "
                            End If

                        Case 203
                            SQL = SQL & "[" & WhatTable.Fields(i).Name & "] " & "MEMO "
                        Case Else
                            System.Diagnostics.Debug.Assert(False)
                            Beep()
                    End Select
                Next
                ' Jet takes no ON [PRIMARY], so the column list simply closes here.
                SQL = SQL & ")"

                DB.ExecuteSQL(SQL)
                ' Indexes
                IndexUBound = -1
                If WhatTable.Indexes IsNot Nothing Then IndexUBound = UBound(WhatTable.Indexes)
                If IndexUBound >= 0 Then
                    i = 0
                    For i = 0 To UBound(WhatTable.Indexes)
                        ' A slot that the layout leaves unnamed holds no index.
                        If WhatTable.Indexes(i).Name = "" Then Continue For
                        If WhatTable.Indexes(i).PrimaryKey Then
                            SQL = "CREATE UNIQUE "
                        Else
                            SQL = "CREATE "
                        End If
                        ' Same shape as the SQL Server index, minus NONCLUSTERED and the dbo
                        ' prefix. The index name is again unbracketed.
                        SQL = SQL & "INDEX " & WhatTable.Indexes(i).Name & " " & "ON " & "[" & WhatTable.Name & "] "
                        SQL = SQL & "("
                        Comma = False
                        J = 0
                        For J = 0 To UBound(WhatTable.Indexes(i).Fields)
                            If Comma Then SQL = SQL & ", "
                            Comma = True
                            SQL = SQL & "[" & WhatTable.Indexes(i).Fields(J).Name & "] "
                        Next J
                        SQL = SQL & ") "
                        ' On Jet a PrimaryKey index also gets WITH PRIMARY, making it the table's
                        ' primary key. This differs from the SQL Server branch.
                        If WhatTable.Indexes(i).PrimaryKey Then SQL = SQL & "WITH PRIMARY "
                        DB.ExecuteSQL(SQL)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Reached by any failure in the SQL built or run above, including UBound on a Nothing
            ' Fields array.
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Selects the slot into the shared DB field and drops the named table through DeleteTableSQL.
    ''' </summary>
    Public Function DeleteTable(ByVal nWhat As Integer, ByVal nWhatDatabaseType As Integer, ByVal Table As String) As Boolean
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select

            ' An exception here leaves the function's default result, False.
            DeleteTable = DeleteTableSQL(nWhatDatabaseType, DB, Table)
        Catch ex As Exception
        End Try

    End Function
    ''' <summary>
    ''' Runs on the shared DB field that DeleteTable has just set, not on its arguments. nWhat and
    ''' nWhatDatabaseType play no part in the statement.
    ''' </summary>
    Public Function DeleteTableSQL(ByVal nWhat As Integer, ByVal nWhatDatabaseType As Object, ByVal Table As String) As Boolean
        Dim sSQL As String = String.Empty
        Try

            ' The name is used as given, without brackets. A name with spaces, such as "Open
            ' Forms", has to arrive already bracketed.
            sSQL = "DROP TABLE " & Table & ""
            DB.ExecuteSQL(sSQL)
            Return True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Answers through the selected connection object's own TableExists. Only the slot choice is
    ''' done here.
    ''' </summary>
    Public Function TableExists(ByVal nWhat As Integer, ByVal sTable As String) As Boolean
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
        Catch ex As Exception
        End Try


        ' Outside the Try, so an error from the lookup, including a slot that was never opened,
        ' reaches the caller instead of being swallowed.
        Return DB.TableExists(sTable)
    End Function

    ''' <summary>
    ''' Runs a complete SQL string on the chosen slot and returns that object's DataSet. Exceptions
    ''' from the query propagate to the caller.
    ''' </summary>
    Public Function ExecuteDataSet(ByVal nWhat As Integer, ByVal sWhatSQL As String) As DataSet
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
        Catch ex As Exception
        End Try

        Return DB.ExecuteDataSet(sWhatSQL)
    End Function
    ''' <summary>
    ''' Passes the procedure name and parameter array through unchanged. Exceptions propagate as in
    ''' ExecuteDataSet.
    ''' </summary>
    Public Function ExecuteDataSetSP(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal cmdParms() As DbParameter) As DataSet
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
        Catch ex As Exception
        End Try
        Return DB.ExecuteDataSetSP(sWhatSQL, cmdParms)
    End Function
    ''' <summary>
    ''' The Integer returned is whatever the connection object's ExecuteSP yields. It is converted
    ''' implicitly from the late-bound result.
    ''' </summary>
    Function ExecuteDataSetSPValue(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal cmdParms() As DbParameter) As Integer
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select

        Catch ex As Exception
        End Try

        Return DB.ExecuteSP(sWhatSQL, cmdParms)

    End Function
    ''' <summary>
    ''' Fire-and-forget: any exception is swallowed, so the caller cannot tell whether the statement
    ''' ran.
    ''' </summary>
    Public Sub ExecuteSQL(ByVal nWhat As Integer, ByVal sWhatSQL As String)
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            DB.ExecuteSQL(sWhatSQL)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same as ExecuteSQL but with parameters. Errors are likewise swallowed.
    ''' </summary>
    Public Sub ExecuteSQLParam(ByVal nWhat As Integer, ByVal sWhatSQL As String, ByVal cmdParms() As DbParameter)
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            DB.ExecuteSQlparam(sWhatSQL, cmdParms)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' nWhat 0 returns the database user name that SetMivelorAppRole revokes and re-grants. Any
    ''' other value returns a different fixed string.
    ''' </summary>
    Public Function GetMivelorUserInfo(ByVal nWhat As Integer) As String
        Dim sMivelorUser As String = String.Empty
        Try
            If nWhat = 0 Then
                sMivelorUser = "mivelorrptuser"
            Else
                sMivelorUser = "<APP_ROLE_PASSWORD>"
            End If
        Catch ex As Exception
        End Try

        Return sMivelorUser
    End Function

    ''' <summary>
    ''' Builds a connection string from the arguments and replaces one slot with a new connection
    ''' object. Returns True, or False if any step throws. nWhatDatabaseType 1 means SQL Server,
    ''' anything else a Jet file. Factory is passed to the new object as well as choosing the string
    ''' format.
    ''' </summary>
    Public Function InitDB(ByVal nWhat As Integer, ByVal nWhatDatabaseType As Integer, ByVal Factory As Integer, ByVal sServer As String, _
        ByVal sCatalog As String, ByVal sUser As String, ByVal sPass As String, ByVal bWinAuthentication As Boolean) As Boolean
        Dim tmpstr As String
        Try
            ' An empty user name gets a fixed default in every branch. An empty password is
            ' defaulted only for SQL Server.
            If sUser = "" Then sUser = "mivelor"
            If nWhatDatabaseType = 1 Then
                If sPass = "" Then sPass = "<DB_PASSWORD>"
            End If
            If nWhatDatabaseType = 1 Then
                ' Factory 2 produces an OLE DB string with the SQLOLEDB provider. Other values
                ' produce a string with no provider keyword.
                If Factory = 2 Then
                    If bWinAuthentication Then
                        ' With Windows authentication, server S and catalog C, this gives
                        ' "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security
                        ' Info=False;Initial Catalog=C;Data Source=S;". User and password are
                        ' ignored.
                        tmpstr = "Provider=SQLOLEDB.1;"
                        tmpstr = tmpstr & "Integrated Security=SSPI;"
                        tmpstr = tmpstr & "Persist Security Info=False;"
                        tmpstr = tmpstr & "Initial Catalog=" & sCatalog & ";"
                        tmpstr = tmpstr & "Data Source=" & sServer & ";"
                    Else
                        tmpstr = "Provider=SQLOLEDB.1;"
                        tmpstr = tmpstr & "Persist Security Info=False;"
                        tmpstr = tmpstr & "User ID=" & sUser & ";"
                        tmpstr = tmpstr & "Password=" & sPass & ";"
                        tmpstr = tmpstr & "Initial Catalog=" & sCatalog & ";"
                        tmpstr = tmpstr & "Data Source=" & sServer
                    End If
                Else
                    ' Only this Windows-authentication form sets Connect Timeout=30. The SQL-login
                    ' form next to it keeps the provider default.
                    If bWinAuthentication Then
                        tmpstr = "Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=" & sCatalog & ";Data Source=" & sServer & ";Connect Timeout=30"
                    Else
                        tmpstr = "Data Source=" & sServer & ";Initial Catalog=" & sCatalog & ";" & "User ID=" & sUser & ";" & _
                                      "Password=" & sPass & ""
                    End If
                End If
            Else
                ' For Jet, sCatalog is the database file path given as Data Source. sServer and
                ' sUser are not used, and a password is added only when one was supplied.
                If sPass <> "" Then
                    tmpstr = "PROVIDER=Microsoft.Jet.OLEDB.4.0; " & "Data Source=" & sCatalog & ";" & "Jet OLEDB:Database Password= " & sPass & ";"
                Else
                    tmpstr = "PROVIDER=Microsoft.Jet.OLEDB.4.0; " & "Data Source=" & sCatalog & ";"
                End If
            End If
            ' An nWhat outside 0 to 3 builds the string but creates nothing, and still returns
            ' True.
            Select Case nWhat
                Case 0
                    ' The old reference is dropped before construction. If the constructor throws,
                    ' the slot stays Nothing and the method returns False.
                    DBMain = Nothing
                    DBMain = New DBMainToolDA(Factory, tmpstr)
                    If nWhatDatabaseType = 1 Then
                        ' The argument is typed Object, so this binds to the Object overload of
                        ' SetMivelorAppRole, not the Integer one below.
                        SetMivelorAppRole(DBMain)
                    End If
                Case 1
                    DBCompany = Nothing
                    DBCompany = New DBCompanyToolDA(Factory, tmpstr)
                    If nWhatDatabaseType = 1 Then
                        SetMivelorAppRole(DBCompany)
                    End If
                Case 2
                    DBTemp = Nothing
                    DBTemp = New DBTempToolDA(Factory, tmpstr)
                    If nWhatDatabaseType = 1 Then
                        SetMivelorAppRole(DBTemp)
                    End If
                Case 3
                    DBRes = Nothing
                    DBRes = New DBResToolDA(Factory, tmpstr)
                    If nWhatDatabaseType = 1 Then
                        SetMivelorAppRole(DBRes)
                    End If
            End Select
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Only releases the slot's reference. If that slot was the last one selected, the shared DB
    ''' field still points to the same object.
    ''' </summary>
    Public Sub CloseDB(ByVal nWhat As Short)
        Try
            Select Case nWhat
                Case 0
                    DBMain = Nothing
                Case 1
                    DBCompany = Nothing
                Case 2
                    DBTemp = Nothing
                Case 3
                    DBRes = Nothing
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Activates the application role on the chosen slot with sp_setapprole, then revokes and
    ''' re-grants database access for the fixed user from GetMivelorUserInfo(0). Returns False only
    ''' when the role activation throws.
    ''' </summary>
    Public Function SetMivelorAppRole(ByVal nWhat As Integer) As Boolean
        Dim sSQL, MivelorAppName, MivelorAppPassword As String
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select

            MivelorAppName = "mivelor"
            MivelorAppPassword = "<APP_ROLE_PASSWORD>"

            ' The result is set before anything runs. Later failures leave it True unless the
            ' inner Catch clears it.
            SetMivelorAppRole = True

            ' Uses the ODBC {Encrypt N'...'} escape together with @encrypt='Odbc', so the role
            ' password is sent in encrypted form.
            sSQL = "EXEC sp_setapprole " & "@rolename='" & MivelorAppName & "', " & "@password={Encrypt N'" & MivelorAppPassword & "'}, " & "@encrypt='Odbc'"
            Err.Clear()
            ' The inner Try lets the revoke and grant steps run even when role activation fails.
            Try
                DB.ExecuteSQL(sSQL)
            Catch
                SetMivelorAppRole = False
            End Try

            ' Remove the mivelor as user from the database
            sSQL = "exec sp_revokedbaccess N'" & GetMivelorUserInfo(0) & "'"
            Err.Clear()
            ' An exception here or in the grant below jumps to the outer Catch. The grant is
            ' skipped, and the result keeps whatever the activation step set.
            DB.ExecuteSQL(sSQL)

            ' Add permissions to the application role
            sSQL = "EXEC sp_grantdbaccess N'" & GetMivelorUserInfo(0) & "', N'" & GetMivelorUserInfo(0) & "'"
            Err.Clear()
            DB.ExecuteSQL(sSQL)
        Catch ex As Exception
        End Try


    End Function
    ''' <summary>
    ''' Builds "SELECT [t].[f] ... FROM [t] WHERE ... ORDER BY ..." from field arrays and returns
    ''' the connection's reader. On any failure it asserts with the SQL text and returns Nothing.
    ''' All three arrays must be non-Nothing, because UBound on Nothing throws.
    ''' </summary>
    Public Function SelectDataReader(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DbDataReader
        Dim Reader As DbDataReader = Nothing
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select

            SQL = "SELECT "
            bComma = False
            ' Every field entry is used, even one with an empty name. Only the WHERE and ORDER
            ' entries skip unnamed slots.
            For i = 0 To UBound(arrFields)
                If bComma = True Then SQL = SQL & ", "
                bComma = True
                SQL = SQL & "[" & sTable & "].[" & arrFields(i).Name & "] "
            Next
            SQL = SQL & "FROM " & "[" & sTable & "] "
            bComma = False
            ' Unnamed entries are skipped, so a one-slot array with an empty Name means "no
            ' condition". The first named entry writes WHERE and later ones write AND.
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    ' Value supplies both the operator and the operand as literal SQL. Name "Code"
                    ' with Value "= 'A1'" on table T becomes "(([T].[Code] = 'A1')) ".
                    SQL = SQL & "((" & "[" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & "))" & " "
                End If
            Next
            bComma = False
            ' The flag is reused here to choose between writing ORDER BY and writing a comma.
            For i = 0 To UBound(arrOrder)
                If arrOrder(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & ", "
                    Else
                        SQL = SQL & "ORDER BY "
                    End If
                    bComma = True
                    SQL = SQL & "[" & sTable & "].[" & arrOrder(i).Name & "] "
                End If
            Next

            Reader = DB.ReadData(SQL)
        Catch ex As Exception
            ' Shows the failing SQL in debug builds. Release builds just return Nothing.
            Debug.Assert(False, SQL)
        End Try
        Return Reader
    End Function

    ''' <summary>
    ''' Free-form variant: field names are raw expressions, sFrom is raw text, and conditions always
    ''' compare with "=". Failures return Nothing without an assertion.
    ''' </summary>
    Public Function SelectDataReaderA(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sFrom As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DbDataReader
        Dim Reader As DbDataReader = Nothing
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""

        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "SELECT "
            bComma = False
            For i = 0 To UBound(arrFields)
                If bComma Then SQL = SQL & ", "
                bComma = True
                ' Names are written unbracketed and unqualified, so they may be expressions or
                ' already-qualified columns.
                SQL = SQL & arrFields(i).Name & " "
            Next
            ' No FROM keyword is added, so sFrom has to begin with it, for example "FROM A INNER
            ' JOIN B ON A.x = B.x".
            SQL = SQL & sFrom & " "
            bComma = False
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    ' Here Value is only the right-hand operand: Name "A.Nr" with Value "5" gives
                    ' "((A.Nr = 5)) ".
                    SQL = SQL & "((" & arrWhere(i).Name & " = " & arrWhere(i).Value & "))" & " "
                End If
            Next
            bComma = False
            For i = 0 To UBound(arrOrder)
                If arrOrder(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & ", "
                    Else
                        SQL = SQL & "ORDER BY "
                    End If
                    bComma = True
                    ' No trailing space is added after order names. Any text after the loop would
                    ' need its own leading space.
                    SQL = SQL & arrOrder(i).Name
                End If
            Next

            Reader = DB.ReadData(SQL)
        Catch ex As Exception
        End Try
        Return Reader
    End Function
    ''' <summary>
    ''' Same SQL as SelectDataReader, with the result returned as a DataSet from the connection's
    ''' ExecuteDataSet.
    ''' </summary>
    Public Function SelectDataSet(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DataSet
        ' Starts as an empty DataSet, so a failure before the query returns an empty DataSet
        ' rather than Nothing.
        Dim Reader As New DataSet
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "SELECT "
            bComma = False
            For i = 0 To UBound(arrFields)
                If bComma Then SQL = SQL & ", "
                bComma = True
                SQL = SQL & "[" & sTable & "].[" & arrFields(i).Name & "] "
            Next
            SQL = SQL & "FROM " & "[" & sTable & "] "
            bComma = False
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    SQL = SQL & "((" & "[" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & "))" & " "
                End If
            Next
            bComma = False
            For i = 0 To UBound(arrOrder)
                If arrOrder(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & ", "
                    Else
                        SQL = SQL & "ORDER BY "
                    End If
                    bComma = True
                    SQL = SQL & "[" & sTable & "].[" & arrOrder(i).Name & "] "
                End If
            Next
            Reader = DB.ExecuteDataSet(SQL)
        Catch ex As Exception
            Debug.Assert(False, SQL)
        End Try
        Return Reader
    End Function

    ''' <summary>
    ''' DataSet counterpart of SelectDataReaderA, with the same raw field, FROM and "=" rules.
    ''' Failures return an empty DataSet silently.
    ''' </summary>
    Public Function SelectDataSetA(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sFrom As String, ByVal arrWhere() As innGlobal.utField, ByVal arrOrder() As innGlobal.utField) As DataSet
        Dim Reader As New DataSet
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "SELECT "
            bComma = False
            For i = 0 To UBound(arrFields)
                If bComma Then SQL = SQL & ", "
                bComma = True
                SQL = SQL & arrFields(i).Name & " "
            Next
            SQL = SQL & sFrom & " "
            bComma = False
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    SQL = SQL & "((" & arrWhere(i).Name & " = " & arrWhere(i).Value & ")) "
                End If
            Next
            bComma = False
            For i = 0 To UBound(arrOrder)
                If arrOrder(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & ", "
                    Else
                        SQL = SQL & "ORDER BY "
                    End If
                    bComma = True
                    SQL = SQL & arrOrder(i).Name
                End If
            Next
            Reader = DB.ExecuteDataSet(SQL)
        Catch ex As Exception
        End Try
        Return Reader
    End Function
    ''' <summary>
    ''' Builds and runs "INSERT INTO [t] ( cols ) VALUES ( vals )" on the chosen slot. Any exception
    ''' is swallowed.
    ''' </summary>
    Public Sub AddData(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String)
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "INSERT INTO "
            SQL = SQL & "[" & sTable & "] ( "
            bComma = False
            For i = 0 To UBound(arrFields)
                ' Auto-increment entries and unnamed entries are left out, so the database fills
                ' identity columns itself.
                If arrFields(i).AutoInc Or arrFields(i).Name = "" Then
                Else
                    If bComma Then SQL = SQL & ", "
                    bComma = True
                    SQL = SQL & "[" & arrFields(i).Name & "] "
                End If

            Next
            SQL = SQL & ") VALUES ( "

            bComma = False
            ' The same filter is applied again so that values line up with columns. With ID
            ' (auto-inc), Nr='5' and Qty=3 this gives "INSERT INTO [T] ( [Nr] , [Qty] ) VALUES (
            ' '5', 3) ".
            For i = 0 To UBound(arrFields)
                If arrFields(i).AutoInc Or arrFields(i).Name = "" Then
                Else
                    If bComma Then SQL = SQL & ", "
                    bComma = True
                    ' Value is literal SQL, so text and dates must arrive with their own quoting.
                    SQL = SQL & arrFields(i).Value
                End If
            Next
            SQL = SQL & ") "

            DB.ExecuteSQL(SQL)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds "UPDATE [t] SET [f] = value, ... WHERE ..." using the same skip rules as AddData and
    ''' the operator-in-Value conditions of SelectDataReader.
    ''' </summary>
    Public Sub UpdateData(ByVal nWhat As Integer, ByVal arrFields() As innGlobal.utField, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField)
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "UPDATE "
            SQL = SQL & "[" & sTable & "] " & "SET "
            bComma = False
            For i = 0 To UBound(arrFields)
                If arrFields(i).AutoInc Or arrFields(i).Name = "" Then
                Else
                    If bComma Then SQL = SQL & ", "
                    bComma = True
                    ' Value is the literal SQL right-hand side of the assignment.
                    SQL = SQL & "[" & arrFields(i).Name & "] = " & arrFields(i).Value & " "
                End If
            Next
            bComma = False
            ' If every condition entry is unnamed, no WHERE is written and every row of the table
            ' is updated.
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    SQL = SQL & "((" & "[" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & ")) "
                End If
            Next
            DB.ExecuteSQL(SQL)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds "DELETE FROM [t] WHERE ..." with operator-in-Value conditions. Errors are swallowed.
    ''' </summary>
    Public Sub DeleteData(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField)
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "DELETE FROM "
            SQL = SQL & "[" & sTable & "] "
            bComma = False
            ' As in UpdateData, a condition array with no named entries produces no WHERE, so
            ' every row is deleted.
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    SQL = SQL & "((" & "[" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & ")) "
                End If
            Next
            DB.ExecuteSQL(SQL)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deletes a single matching row. It picks the ID of the first row the conditions return and
    ''' deletes by that ID, so the table needs an [ID] column, and the ID must be unique for only
    ''' one row to go.
    ''' </summary>
    Public Sub DeleteDataParticular(ByVal nWhat As Integer, ByVal sTable As String, ByVal arrWhere() As innGlobal.utField)
        Dim bComma As Boolean
        Dim i As Integer = 0
        Dim SQL As String = ""
        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select
            SQL = "DELETE "
            ' With table T and condition Nr "= '5'" the statement is "DELETE [T] FROM (SELECT TOP
            ' 1 * FROM [T] WHERE (([T].[Nr] = '5')) ) AS T1 WHERE (([T].[ID] = T1.[ID]))".
            SQL = SQL & "[" & sTable & "] " & "FROM (" & "SELECT TOP 1 * FROM [" & sTable & "] "
            bComma = False
            For i = 0 To UBound(arrWhere)
                If arrWhere(i).Name <> "" Then
                    If bComma Then
                        SQL = SQL & "AND "
                    Else
                        SQL = SQL & "WHERE "
                    End If
                    bComma = True
                    SQL = SQL & "((" & "[" & sTable & "].[" & arrWhere(i).Name & "] " & arrWhere(i).Value & ")) "
                End If
            Next i
            SQL = SQL & ") AS T1 "
            ' TOP 1 has no ORDER BY, so when several rows match, which one's ID is used is not
            ' fixed.
            SQL = SQL & "WHERE (([" & sTable & "].[ID] = T1.[ID]))"
            DB.ExecuteSQL(SQL)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns a column's size as reported in the provider's schema for the table. Returns 0 when
    ''' anything fails.
    ''' </summary>
    Public Function CheckFieldSize(ByVal nWhat As Short, ByVal sTablename As String, ByVal sField As String) As Integer
        Dim Reader As DbDataReader
        Dim DBTable As DataTable
        Dim Size As Integer
        Dim SQL As String = ""
        Dim dRows() As DataRow

        Try
            Select Case nWhat
                Case 0
                    DB = DBMain
                Case 1
                    DB = DBCompany
                Case 2
                    DB = DBTemp
                Case 3
                    DB = DBRes
            End Select

            ' One row is enough, because only the result's column metadata is read.
            SQL = "SELECT TOP 1 * FROM [" & sTablename & "]"
            Reader = DB.ReadData(SQL)
            ' GetSchemaTable returns one row per result column, with ColumnName and ColumnSize
            ' among its columns. The reader is closed once the schema has been taken.
            DBTable = Reader.GetSchemaTable()
            Reader.Close()
            ' The field name is placed inside single quotes in a DataTable filter, so a name
            ' containing an apostrophe breaks the filter and the method returns 0.
            dRows = DBTable.Select("ColumnName=" & "'" & sField & "'")
            ' A field that is not in the table leaves dRows empty, so dRows(0) throws and Size
            ' stays 0.
            Size = dRows(0)("ColumnSize")
        Catch ex As Exception
        End Try
        Return Size
    End Function
End Class
