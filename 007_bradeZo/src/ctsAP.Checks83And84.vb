' Upgrades an existing database schema in place for two releases, adding or retyping columns on
' MLK005, MLS001 and MLAFTPDocuments only when the cached column metadata in SchemaTableT shows
' them missing or still of an old type. Each step builds an ALTER statement in Access/Jet syntax
' (LONG, TEXT, DOUBLE) when g_nDatabaseType is 0, or in T-SQL with the dbo schema otherwise, and
' runs it through BLLDF.ExecuteSQL on connection 1. Check84 also sets a supplier flag on existing
' rows when m_bSPF is False. Both functions report failure through their Boolean result and do not
' throw.
Imports System.Data.SqlClient
Imports vallaTro.DatabaseFunctionBL
Imports calsaVel.ErrorLogFunctionsMSG

Imports melraNo
Imports fenmeTia

Partial Public Class ctsAP
#Region "Classlevel Variables"
#End Region

#Region "Database Changes"
    'Purpose   Checks for changes in version 8.3
    Private Function Check83() As Boolean
        Dim bOK As Boolean
        Dim oRows() As DataRow = Nothing
        Dim sSQL As String = ""
        Dim sMessage As String = ""
        Dim sTable As String = ""
        Dim sField As String = ""
        Dim oExcept As Exception
        Dim ex As Exception

        Try
            Dim sTableT As String = ""
            sTable = "MLK005"
            sField = "KresplitCCCO"
            sMessage = "83"
            ' If MLK005 is not in the cached schema, both of its column checks are skipped and
            ' processing goes on to MLS001.
            oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable & "'")
            If oRows.Length > 0 Then
                ' SchemaTableT is never refreshed here, so each check sees the schema as it was
                ' before this method ran; each column is checked once, so that is enough.
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")
                If oRows.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' On the Access branch the new bit column is nullable, while the SQL
                        ' Server branch declares it NOT NULL with DEFAULT 0, so existing rows
                        ' there are filled with 0.
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sField & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    ' Any failure here goes to the outer handler, which skips every later check in
                    ' this method and returns False.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                sField = "Krebranch"
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sField & "'")

                If oRows.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sField & "] LONG;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sField & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            Dim bFound As Boolean = False
            Dim bInactiveFailed As Boolean = False
            Dim sTable1 As String
            sTable1 = "MLS001"
            oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable1 & "'")
            If oRows.Length > 0 Then
                ' MLS001 is handled only when the table exists; otherwise bInactiveFailed stays
                ' False and the method returns True.
                sField = "Supbranch"
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable1 & "' AND COLUMN_NAME = '" & sField & "'")

                If oRows.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable1 & "] ADD COLUMN [" & sField & "] LONG;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTable1 & "] ADD [" & sField & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                sField = "Suppocurrency"
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable1 & "' AND COLUMN_NAME = '" & sField & "'")

                If oRows.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable1 & "] ADD COLUMN [" & sField & "] TEXT (3);"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTable1 & "] ADD [" & sField & "] [nvarchar] (3);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                sField = "SupCC"
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable1 & "' AND COLUMN_NAME = '" & sField & "'")

                If (oRows.Length > 0) Then
                    ' Val turns the metadata into a number, and a non-numeric value becomes 0;
                    ' only codes 2 and 3 trigger the ALTER to a 10-character text column, and any
                    ' other code leaves the column as it is, so a second run changes nothing.
                    If ((Val(oRows(0)("DATA_TYPE").ToString()) = 3) Or (Val(oRows(0)("DATA_TYPE").ToString()) = 2)) Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTable1 & "] ALTER COLUMN [" & sField & "] TEXT(10);"
                        Else
                            sSQL = "ALTER TABLE [dbo].[" & sTable1 & "] ALTER COLUMN [" & sField & "] [nvarchar](10);"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If

                sField = "SupCO"
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable1 & "' AND COLUMN_NAME = '" & sField & "'")

                If (oRows.Length > 0) Then
                    ' Same retyping rule as SupCC: codes 2 or 3 convert the column, any other code
                    ' is left alone.
                    If ((Val(oRows(0)("DATA_TYPE").ToString()) = 3) Or (Val(oRows(0)("DATA_TYPE").ToString()) = 2)) Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTable1 & "] ALTER COLUMN [" & sField & "] TEXT(10);"
                        Else
                            sSQL = "ALTER TABLE [dbo].[" & sTable1 & "] ALTER COLUMN [" & sField & "] [nvarchar](10);"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If

                End If
                sField = "Supdisc"
                oRows = SchemaTableT.Select("TABLE_NAME = '" & sTable1 & "' AND COLUMN_NAME = '" & sField & "'")

                If oRows.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable1 & "] ADD COLUMN [" & sField & "] DOUBLE;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTable1 & "] ADD [" & sField & "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' A failure here is recorded, so the MLAFTPDocuments change still runs but the
                ' method returns False.
                Try
                    sTableT = "MLS001"
                    sField = "Inactive"
                    ' The table name is set again in sTableT because this block and the next share
                    ' that variable.
                    oRows = SchemaTableT.Select("TABLE_NAME = '" & sTableT & "' AND COLUMN_NAME = '" & sField & "'")
                    If oRows.Length <= 0 Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTableT & "] ADD COLUMN [" & sField & "] BIT DEFAULT 0 NULL;"
                        Else
                            sSQL = "ALTER TABLE [" & sTableT & "] ADD [" & sField & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                Catch ex
                    bInactiveFailed = True
                End Try
                Try

                    sTableT = "MLAFTPDocuments"
                    sField = "ModuleRecordNr"
                    oRows = SchemaTableT.Select("TABLE_NAME = '" & sTableT & "' AND COLUMN_NAME = '" & sField & "'")
                    If oRows.Length > 0 Then
                        ' The column is changed to a 50-character text column only when its
                        ' DATA_TYPE differs from 130; a column that already reads 130 is not
                        ' touched.
                        If oRows(0)("DATA_TYPE") <> 130 Then
                            If g_nDatabaseType = 0 Then
                                sSQL = "ALTER TABLE [" & sTableT & "] ALTER COLUMN [" & sField & "] TEXT(50);"
                            ElseIf g_nDatabaseType = 1 Then
                                sSQL = "ALTER TABLE dbo.[" & sTableT & "] ALTER COLUMN [" & sField & "] [nvarchar](50)"
                            End If
                            BLLDF.ExecuteSQL(1, sSQL)
                        End If
                    End If
                Catch oExcept
                    ' The rethrow reaches the outer handler, which swallows it, so a failure here
                    ' also returns False.
                    Throw
                End Try
            End If

            ' Worked cases: if the Inactive ALTER throws, bInactiveFailed is True and the result
            ' is False; if every statement succeeds, or MLS001 is absent, the result is True.
            bOK = Not bInactiveFailed
        Catch ex
        End Try

        Return bOK
    End Function

    'Purpose   Checks for changes in version 8.4
    Private Function Check84() As Boolean
        Dim bOK As Boolean
        Dim oRow() As DataRow = Nothing
        Dim sSQL As String
        Dim sFieldT As String = ""
        Dim ex As Exception

        Try
            Dim SchemaTable As DataTable
            Dim sTable As String

            ' The supplier flag reset runs only when m_bSPF is False.
            If m_bSPF = False Then
                'Resolves bug 5622
                'Description: In MIVELOR all suppliers shall be active by default.
                sSQL = "SELECT TOP 1 [MLS001].[Supnum] FROM [MLS001] WHERE [MLS001].[Supdtaenabled] = 0 "
                ' A TOP 1 probe checks whether any supplier still has the flag at 0, so the UPDATE
                ' runs only when there is something to change.
                SchemaTable = BLLDF.ExecuteDataTable(1, sSQL)

                If SchemaTable.Rows.Count > 0 Then
                    'set dtaenabled. 
                    If g_nDatabaseType = 0 Then
                        ' Jet takes the literal True; the SQL Server branch passes 'True' as a
                        ' string, which SQL Server converts to bit 1.
                        sSQL = "UPDATE [MLS001] SET [MLS001].[Supdtaenabled] = True WHERE [MLS001].[Supdtaenabled] = 0 "
                    Else
                        sSQL = "UPDATE [dbo].[MLS001] SET [dbo].[MLS001].[Supdtaenabled] = 'True' WHERE [MLS001].[Supdtaenabled] = 0 "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If


            'Bug 4631
            Try
                ' This block has its own handler with an empty Catch, so a failed Kreblockpayment
                ' ALTER is ignored and the method still returns True.
                sTable = "MLK005"
                sFieldT = "Kreblockpayment"

                oRow = SchemaTableT.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sFieldT & "'")
                If oRow.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sFieldT & "] BIT DEFAULT 0 NULL;"
                    Else
                        ' As in Check83, the SQL Server form is NOT NULL DEFAULT 0, so existing
                        ' MLK005 rows get 0.
                        sSQL = "ALTER TABLE [" & sTable & "] ADD [" & sFieldT & "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            Catch ex
            End Try

            bOK = True
        Catch ex
            ' Only a failure in the probe or in the supplier UPDATE reaches this handler, which
            ' returns False.
            Return False
        End Try

        Return bOK

    End Function


#End Region

End Class
