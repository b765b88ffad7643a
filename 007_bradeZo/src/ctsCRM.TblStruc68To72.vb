' Brings an existing database up to the table layout expected by upgrade steps 68 to 72. Every
' step except 70 looks up the cached column list dtColumns with a filter and, for each column that
' is missing or has the wrong type, sends an ALTER TABLE statement through BLLDF.ExecuteSQL.
' g_nDatabaseType picks the dialect: 0 gives Access/Jet syntax (ADD COLUMN, MEMO, LONG, TEXT(n),
' DOUBLE), and other values give SQL Server syntax (ntext, INT, NVARCHAR, float, often with a dbo.
' prefix). Step 70 changes data instead: it fills empty currency values. Each step returns True
' only when all of its statements run without an exception; the first exception ends the step and
' returns False, and statements already run stay applied.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports ixleNia

Partial Public Class ctsCRM

#Region "Upgrade Scripts"
#Region "Upgrades 68 - 69"
    Public Function CheckTblStruc68() As Boolean

        Dim bBadStructure As Boolean
        Dim sFieldName As String
        Dim sTabName As String
        Dim sSqlTxt As String
        Dim sUpgradeNo As String
        Dim rwColumns() As DataRow
        Dim oEx As Exception

        Try

            ' The function name holds the return value. It is set to False first so that a path
            ' into Catch returns False.
            CheckTblStruc68 = False
            bBadStructure = False

            sUpgradeNo = "2"
            sTabName = "MLCTF"

            ' Select returns an empty array when no schema row matches, and an empty result is
            ' what marks the column as missing.
            rwColumns = dtColumns.Select("TABLE_NAME = 'MLCTF' AND COLUMN_NAME = 'Text1'")
            If rwColumns.Length <= 0 Then bBadStructure = True

            If bBadStructure Then
                sFieldName = "Text1"
                ' Under Jet, MEMO is the long-text type. Every non-zero database type gets the SQL
                ' Server ntext form.
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE MLCTF ADD COLUMN Text1 MEMO;"
                Else
                    sSqlTxt = "ALTER TABLE MLCTF ADD Text1 [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            CheckTblStruc68 = True

            Exit Function

        Catch ex As Exception

            ' The exception is only stored in a local variable and not rethrown, so the caller
            ' learns of the failure only through the False result.
            oEx = ex
        End Try
    End Function

    ''' <summary>
    ''' Adds seven columns across six tables. Each column is checked on its own, so when the step is
    ''' repeated, columns already listed in dtColumns are skipped.
    ''' </summary>
    Public Function CheckTblStruc69() As Boolean

        Dim bBadStructure As Boolean
        Dim sTabName As String
        Dim sSqlTxt As String = String.Empty
        Dim rwColumns() As DataRow

        Try
            CheckTblStruc69 = False
            bBadStructure = False
            sTabName = "Campaign"

            rwColumns = dtColumns.Select("TABLE_NAME = 'Campaign' AND COLUMN_NAME = 'DateEntered'")
            If rwColumns.Length <= 0 Then bBadStructure = True

            If bBadStructure = True Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE Campaign ADD COLUMN DateEntered DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    sSqlTxt = "ALTER TABLE dbo.Campaign ADD DateEntered DATETIME"
                End If

                BLLDF.ExecuteSQL(1, sSqlTxt)
                ' Err.Clear resets only the legacy Err object. An exception thrown by ExecuteSQL
                ' still jumps straight to Catch, and the remaining columns are then not checked.
                Err.Clear()
            End If

            ' This check and every later one reads the same dtColumns contents. The ALTER
            ' statements above do not reload it, which does no harm here because each check looks
            ' at a different table and column pair.
            rwColumns = dtColumns.Select("TABLE_NAME = 'CRM_Emails' AND COLUMN_NAME = 'Campaign'")
            bBadStructure = (rwColumns.Length <= 0)

            If bBadStructure = True Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [CRM_Emails] ADD COLUMN Campaign LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    sSqlTxt = "ALTER TABLE dbo.[CRM_Emails] ADD Campaign [INT];"
                End If

                BLLDF.ExecuteSQL(1, sSqlTxt)
                Err.Clear()
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'CampaignRelation' AND COLUMN_NAME = 'Acokey'")
            bBadStructure = (rwColumns.Length <= 0)

            If bBadStructure = True Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE CampaignRelation ADD COLUMN Acokey LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    sSqlTxt = "ALTER TABLE dbo.CampaignRelation ADD Acokey [INT];"
                End If

                BLLDF.ExecuteSQL(1, sSqlTxt)
                Err.Clear()
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = 'CpyBankBC'")
            bBadStructure = (rwColumns.Length <= 0)

            If bBadStructure Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE MLB001 ADD COLUMN CpyBankBC TEXT(20);"
                Else
                    sSqlTxt = "ALTER TABLE MLB001 ADD CpyBankBC [NVARCHAR](20);"
                End If

                ' This is the only call in the step that passes 0 rather than 1 as the first
                ' argument of BLLDF.ExecuteSQL.
                BLLDF.ExecuteSQL(0, sSqlTxt)
            End If

            ' The filter uses the plain table name, but the DDL must put [Report Names] in
            ' brackets because the name contains a space.
            rwColumns = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'DocType'")

            bBadStructure = (rwColumns.Length <= 0)

            If bBadStructure Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [Report Names] ADD COLUMN DocType TEXT(2);"
                Else
                    sSqlTxt = "ALTER TABLE dbo.[Report Names] ADD DocType [NVARCHAR](2);"
                End If

                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'DefESR'")

            bBadStructure = (rwColumns.Length <= 0)

            If bBadStructure Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [Report Names] ADD COLUMN DefESR LONG;"
                Else
                    sSqlTxt = "ALTER TABLE dbo.[Report Names] ADD DefESR [INT];"
                End If

                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'HubspotContacts' AND COLUMN_NAME = 'lastmodifieddate'")
            bBadStructure = (rwColumns.Length <= 0)

            If bBadStructure = True Then
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [HubspotContacts] ADD COLUMN lastmodifieddate TEXT(50);"
                Else
                    sSqlTxt = "ALTER TABLE dbo.[HubspotContacts] ADD lastmodifieddate [NVARCHAR](50);"
                End If

                BLLDF.ExecuteSQL(1, sSqlTxt)
                Err.Clear()
            End If

            ' Reached only when every check and statement above has run without an exception.
            CheckTblStruc69 = True

            Exit Function

        Catch ex As Exception
            Dim oEx As Exception = ex

        End Try
    End Function
#End Region


#Region "Upgrade 70"
    ''' <summary>
    ''' Step 70 has no structure check and runs its UPDATE on every call. Only rows whose
    ''' Cuscurrency is NULL are changed, so rows that already have a currency keep it, and on a
    ''' repeat run only rows still NULL are filled.
    ''' </summary>
    Public Function CheckTblStruc70() As Boolean

        Dim sSqlTxt As String = String.Empty
        Dim sTable As String
        Dim oEx As Exception

        Try

            CheckTblStruc70 = False

            sTable = "MLC001"
            sSqlTxt = "UPDATE [" & sTable & "] "
            ' The company currency is written into the SQL as a literal, with each single quote
            ' doubled. For example, A'B becomes 'A''B'. If globalvars is not an innDatabase, CType
            ' throws and the step returns False.
            sSqlTxt = sSqlTxt & "SET [" & sTable & "].Cuscurrency = '" & Replace(CType(globalvars, innDatabase).g_sCompanyCurrency, "'", "''") & "' "
            sSqlTxt = sSqlTxt & "WHERE [" & sTable & "].Cuscurrency IS NULL"

            BLLDF.ExecuteSQL(1, sSqlTxt)

            CheckTblStruc70 = True
            Exit Function

        Catch ex As Exception
            oEx = ex
        End Try
    End Function
#End Region


#Region "Upgrades 71 - 72"
    ''' <summary>
    ''' Adds six user-setting columns to MLB002. The function never sets False explicitly; a Boolean
    ''' function that leaves through Catch returns its default, False.
    ''' </summary>
    Public Function CheckTblStruc71() As Boolean

        Dim bBadStructure As Boolean

        Dim rwColumns() As DataRow

        Try

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'OrderPopup'")
            ' bBadStructure has no initializer, so it starts as False and only a missing
            ' OrderPopup column sets it.
            If rwColumns.Length <= 0 Then bBadStructure = True

            Dim sUpgradeNo As String = "71"
            Dim sFieldName, sSqlTxt, sTabName As String
            If bBadStructure Then
                sTabName = "MLB002"
                sFieldName = "OrderPopup"
                If g_nDatabaseType = 0 Then
                    ' The Jet form leaves the new BIT column nullable with default 0. The SQL
                    ' Server form is NOT NULL DEFAULT 0, which makes SQL Server fill existing rows
                    ' with 0 when it adds the column.
                    sSqlTxt = "ALTER TABLE [MLB002] ADD COLUMN OrderPopup BIT DEFAULT 0 NULL;"
                Else
                    sSqlTxt = "ALTER TABLE [MLB002] ADD OrderPopup [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'UsrLst'")
            bBadStructure = (rwColumns.Length <= 0)

            sUpgradeNo = "71"
            If bBadStructure Then
                sTabName = "MLB002"
                sFieldName = "UsrLst"
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [MLB002] ADD COLUMN UsrLst BIT DEFAULT 0 NULL;"
                Else
                    sSqlTxt = "ALTER TABLE [MLB002] ADD UsrLst [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'UsrChangeTitle'")
            bBadStructure = (rwColumns.Length <= 0)

            sUpgradeNo = "71"
            If bBadStructure Then
                sTabName = "MLB002"
                sFieldName = "UsrChangeTitle"
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [MLB002] ADD COLUMN UsrChangeTitle BIT DEFAULT 0 NULL;"
                Else
                    sSqlTxt = "ALTER TABLE [MLB002] ADD UsrChangeTitle [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'UsrEmail'")
            bBadStructure = (rwColumns.Length <= 0)

            sUpgradeNo = "71"
            If bBadStructure Then
                sTabName = "MLB002"
                sFieldName = "UsrEmail"
                If g_nDatabaseType = 0 Then
                    ' UsrEmail is the only column in this step with no default. It is nullable
                    ' under both dialects, so existing rows get NULL.
                    sSqlTxt = "ALTER TABLE [MLB002] ADD COLUMN UsrEmail TEXT (100);"
                Else
                    sSqlTxt = "ALTER TABLE [MLB002] ADD UsrEmail [nvarchar] (100);"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'UsrSync'")
            bBadStructure = (rwColumns.Length <= 0)

            sUpgradeNo = "71"
            If bBadStructure Then
                sTabName = "MLB002"
                sFieldName = "UsrSync"
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [MLB002] ADD COLUMN UsrSync BIT DEFAULT 0 NULL;"
                Else
                    sSqlTxt = "ALTER TABLE [MLB002] ADD UsrSync [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            rwColumns = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'UsrDocuments'")
            bBadStructure = (rwColumns.Length <= 0)

            sUpgradeNo = "71"
            If bBadStructure Then
                sTabName = "MLB002"
                sFieldName = "UsrDocuments"
                If g_nDatabaseType = 0 Then
                    sSqlTxt = "ALTER TABLE [MLB002] ADD COLUMN UsrDocuments BIT DEFAULT 0 NULL;"
                Else
                    sSqlTxt = "ALTER TABLE [MLB002] ADD UsrDocuments [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSqlTxt)
            End If

            CheckTblStruc71 = True
            Exit Function

        Catch ex As Exception
            Dim oEx As Exception = ex
        End Try
    End Function

    ''' <summary>
    ''' Changes the type of the numeric address fields in MLA001 and adds the missing combo-box
    ''' fields. Both loops build the column names from the loop counter.
    ''' </summary>
    Public Function CheckTblStruc72() As Boolean

        Dim sUpgradeNo As String
        Dim iCol As Integer
        Dim bBadStructure As Boolean
        Dim sFieldName As String
        Dim sSqlTxt As String
        Dim sTabName As String
        Dim iFieldType As Integer

        Dim rwColumns() As DataRow
        Dim oEx As Exception

        Try

            For iCol = 1 To 15

                ' The flag is reset on every pass. A column that does not exist leaves rwColumns
                ' empty and the flag False, so this loop only changes types of existing columns
                ' and never adds one.
                bBadStructure = False
                rwColumns = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrnumfield" & CStr(iCol) & "'")
                If rwColumns.Length > 0 Then
                    ' The type is read from the first matching schema row. Any DATA_TYPE other
                    ' than 5 marks the column for change; for example, Adrnumfield3 with DATA_TYPE
                    ' 3 is altered, while one with 5 is left alone. A DBNull or non-numeric value
                    ' makes CInt throw, which ends the step through Catch.
                    iFieldType = CInt(rwColumns(0)("DATA_TYPE"))
                    If iFieldType <> 5 Then bBadStructure = True
                End If

                sUpgradeNo = "72"
                If bBadStructure Then

                    sTabName = "MLA001"
                    sFieldName = "Adrnumfield" & CStr(iCol)

                    If g_nDatabaseType = 0 Then
                        ' The column name goes in brackets. Jet uses DOUBLE and SQL Server uses
                        ' float for the new type.
                        sSqlTxt = "ALTER TABLE [MLA001] ALTER COLUMN [" & sFieldName & "] DOUBLE;"
                    Else
                        sSqlTxt = "ALTER TABLE [MLA001] ALTER COLUMN [" & sFieldName & "] [float];"
                    End If

                    BLLDF.ExecuteSQL(1, sSqlTxt)

                End If

            Next

            ' The second loop covers Adrcbofield11 through Adrcbofield30, twenty names in all; for
            ' example, iCol = 12 gives Adrcbofield12. Only names missing from dtColumns are added,
            ' each as 150-character text.
            For iCol = 11 To 30

                rwColumns = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrcbofield" & CStr(iCol) & "'")
                bBadStructure = (rwColumns.Length <= 0)

                sUpgradeNo = "72"
                If bBadStructure Then

                    sTabName = "MLA001"
                    sFieldName = "Adrcbofield" & CStr(iCol)

                    If g_nDatabaseType = 0 Then
                        sSqlTxt = "ALTER TABLE [MLA001] ADD COLUMN [" & sFieldName & "] TEXT(150);"
                    Else
                        sSqlTxt = "ALTER TABLE dbo.[MLA001] ADD [" & sFieldName & "] [NVARCHAR](150);"
                    End If

                    BLLDF.ExecuteSQL(1, sSqlTxt)

                End If

            Next

            ' Reached only after both loops finish without an exception.
            CheckTblStruc72 = True

            Exit Function

        Catch ex As Exception
            oEx = ex
        End Try
    End Function

#End Region

#End Region

End Class
