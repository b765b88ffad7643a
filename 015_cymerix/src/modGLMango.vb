' Creates the SQL Server login, database user and application role this program uses, and creates
' any missing company tables. PrepareSQLServerLogins runs the login, user and role steps in that
' order, and each step runs only if the one before it returned True. The order matters because
' sp_grantdbaccess needs the login to exist. Each step acts only when g_nDatabaseType is 1; for
' any other type it returns True without doing anything. GetInntactUserInfo supplies the
' credentials for a second login by index.
Option Compare Text
Option Explicit On


Module modGLMango

    ''' <summary>
    ''' Returns False as soon as a step fails. An exception leaves the value assigned last.
    ''' </summary>
    Function PrepareSQLServerLogins() As Boolean
        Try
            PrepareSQLServerLogins = AddinntactuserLogin()
            If PrepareSQLServerLogins = True Then
                PrepareSQLServerLogins = AddinntactUser()
            End If
            If PrepareSQLServerLogins = True Then
                PrepareSQLServerLogins = AddInntactAppRole()
            End If
        Catch ex As Exception

        End Try
    End Function

    Private Function AddInntactAppRole() As Boolean
        Dim sSQL As String
        Dim LoginName As String
        Dim LoginPwd As String

        Try
            LoginName = "inntact"
            LoginPwd = "<APP_PASSWORD>"

            ' The result starts as True, so database types other than 1 report success without
            ' running any SQL.
            AddInntactAppRole = True

            Select Case g_nDatabaseType

                Case 1

                    sSQL = "EXEC sp_addapprole @rolename='" & LoginName & "', @password='" & LoginPwd & "'"

                    BLLDF.ExecuteSQL(1, sSQL)

                    ' A nonzero Err.Number counts as failure, unless its offset from vbObjectError
                    ' is 3604, which is still treated as success.
                    If Err.Number Then

                        If Err.Number - vbObjectError = 3604 Then
                            AddInntactAppRole = True
                        Else
                            AddInntactAppRole = False
                        End If

                    End If

                    ' Adds the role to db_owner; the outcome of this call does not change the
                    ' result.
                    sSQL = "EXEC sp_addrolemember @rolename='db_owner', @membername='" & LoginName & "'"
                    BLLDF.ExecuteSQL(1, sSQL)

                Case Else

            End Select

        Catch ex As Exception
            AddInntactAppRole = False

        End Try
    End Function


    Private Function AddinntactUser() As Boolean
        Dim sSQL As String
        Try
            AddinntactUser = True

            Select Case g_nDatabaseType

                Case 1

                    ' Grants database access to the login that AddinntactuserLogin adds under the
                    ' same name. Error handling follows the same 3604 rule as the role step.
                    sSQL = "EXECUTE sp_grantdbaccess @loginame='" & "inntact user" & "'"

                    BLLDF.ExecuteSQL(1, sSQL)

                    If Err.Number Then

                        If Err.Number - vbObjectError = 3604 Then
                            AddinntactUser = True
                        Else
                            AddinntactUser = False
                        End If

                    End If

                Case Else
            End Select


        Catch ex As Exception
            AddinntactUser = False

        End Try
    End Function

    ''' <summary>
    ''' An exception leaves whatever value was already assigned, so it can still return True.
    ''' </summary>
    Private Function AddinntactuserLogin() As Boolean
        'Purpose    : This function will add login for the default user
        '------------------------------------------------------------------------------------
        'Parameter  : Outputs
        '             AddinntactuserLogin, boolean, True, successful
        '                                                  False, error or no default user added
        '-----------------------------------------------------------------------------------------------
        Dim sSQL As String
        Const LoginName As String = "inntact user"
        Dim LoginPwd As String

        Try

            LoginPwd = "<LOGIN_PASSWORD>"

            AddinntactuserLogin = True

            Select Case g_nDatabaseType

                Case 1

                    sSQL = "EXECUTE sp_addlogin @loginame='" & LoginName & "', @passwd='" & LoginPwd & "'"


                    BLLDF.ExecuteSQL(1, sSQL)

                    If Err.Number Then

                        If Err.Number - vbObjectError = 3604 Then
                            AddinntactuserLogin = True
                        Else
                            AddinntactuserLogin = False
                        End If

                    End If

                    ' Adds a second login using entries 0 and 1 of GetInntactUserInfo. Its outcome
                    ' is not checked.
                    sSQL = "EXECUTE sp_addlogin @loginame='" & GetInntactUserInfo(0) & "', @passwd='" & GetInntactUserInfo(1) & "'"


                    BLLDF.ExecuteSQL(1, sSQL)

                Case Else
            End Select

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Index 0 gives the login name and 1 its password. Any other index, including a negative one,
    ''' returns the remaining password string.
    ''' </summary>
    Public Function GetInntactUserInfo(ByVal nWhat As Integer) As String
        'Purpose    : This function will get info for inntact catalog
        '-----------------------------------------------------------------------------------------------
        'Parameter  : inputs(nWhat, integer, wich data
        '
        Try
            GetInntactUserInfo = ""

            Select Case nWhat

                Case 0
                    GetInntactUserInfo = "inntactrptuser"

                Case 1
                    GetInntactUserInfo = "<APP_PASSWORD>"

                Case Else
                    GetInntactUserInfo = "<REPLICATION_PASSWORD>" 'this is the mappig profile id password for sql server replication

            End Select


        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Asks ct for table names 1 through nTables of group 1 and creates a table only when
    ''' TableExists reports it missing; empty names are skipped. The loop stops at the first failed
    ''' creation. nTables of 0 or less returns True without any checks. Because ct is typed Object,
    ''' both of its calls bind at run time, and a missing member throws, which returns False.
    ''' </summary>
    Public Function CheckCompanyTablesMango(ByVal nTables As Integer, ByVal ct As Object) As Boolean
        Dim nCtr As Integer = 0
        Dim sTableName As String = String.Empty


        Try
            CheckCompanyTablesMango = True

            For nCtr = 1 To nTables

                sTableName = CStr(ct.GetTableNames(1, nCtr))

                If sTableName <> "" Then
                    If Not BLLDF.TableExists(1, sTableName) Then
                        CheckCompanyTablesMango = ct.CreateCompanyTable(sTableName)
                    End If
                End If

                If Not CheckCompanyTablesMango Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            CheckCompanyTablesMango = False

        End Try
    End Function

End Module
