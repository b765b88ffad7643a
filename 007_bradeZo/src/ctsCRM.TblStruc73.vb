' Brings an existing database up to the column layout the rest of ctsCRM relies on. It does this
' by looking up tables and columns in the column metadata table dtColumns and issuing ALTER TABLE
' statements only for columns that are missing or whose length fails a check. CheckTblStruc73
' drives every step in a fixed order. Each step builds one statement in either Jet/Access DDL
' (g_nDatabaseType 0) or SQL Server DDL (1) and hands it to the private ExecuteSQL wrapper, which
' forwards it to BLLDF.ExecuteSQL. dtColumns must be filled before the call; this method never
' reloads it, so every check sees the schema as it was when the metadata was read.
Imports mivelor.Common
Imports vallaTro.BLLDF
Imports mivelorDatafunctions.Datafunctions

Partial Public Class ctsCRM

    ''' <summary>
    ''' Forwards each statement to BLLDF.ExecuteSQL with the nWhat flag unchanged; every call in
    ''' this file passes 1. Being a Sub, it gives this method no result to inspect, so a failed
    ''' statement only matters here if it raises an exception.
    ''' </summary>
    Private Sub ExecuteSQL(ByVal nWhat As Integer, ByVal sSQL As String)
        BLLDF.ExecuteSQL(nWhat, sSQL)
    End Sub

    ''' <summary>
    ''' Returns True only when execution reaches the end of the outer Try. An exception not caught
    ''' by one of the inner Try blocks skips all remaining steps and leaves the result False.
    ''' Statements that already ran before such an exception are not undone by this method, so the
    ''' schema can be left partly upgraded.
    ''' </summary>
    Public Function CheckTblStruc73() As Boolean

        ' blnFound is reused by every step to mean "this change is needed". For add steps it is
        ' True when the column is absent. For resize steps it is True when the current length
        ' fails that step's size test.
        Dim blnOK, blnFound As Boolean
        Dim intColumnSize As Integer
        Dim drArray As DataRow()
        Dim strTable As String
        Dim strColumn As String
        Dim strSQL As String = String.Empty
        Dim strTable2 As String
        ' intCurrentSize is only overwritten when the column is found. Each resize check therefore
        ' pairs it with drArray.Length > 0, so a length left over from an earlier column is never
        ' acted on.
        Dim intCurrentSize, intNewSize As Integer
        ' intDocumentSize and intCommentsSize start at 0. When the MLA014 columns are missing,
        ' their exact-length comparisons are False and nothing is altered.
        Dim intDocumentSize As Integer
        Dim intCommentsSize As Integer

        Try

            ' Set False first so that an exception anywhere in the outer block returns False.
            blnOK = False

            strTable = "TapiHistory"

            ' Each add step filters the metadata on table and column name. An empty result means
            ' the column does not exist yet and must be created.
            drArray = dtColumns.Select("TABLE_NAME = 'TapiHistory' AND COLUMN_NAME = 'DateEntered'")
            ' Length <= 0 turns "no matching rows" into blnFound = True, which here means the
            ' column has to be added.
            blnFound = drArray.Length <= 0
            If blnFound Then
                ' Dialect switch: 0 builds Jet/Access DDL (ADD COLUMN, LONG, TEXT, MEMO), while 1
                ' builds SQL Server DDL (dbo schema, INT, NVARCHAR, ntext).
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE TapiHistory ADD COLUMN DateEntered DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.TapiHistory ADD DateEntered DATETIME"
                End If
                ' The statement runs right away, before the next check. Later steps therefore do
                ' not depend on this one succeeding, apart from an exception ending the run
                ' through the outer Catch.
                ExecuteSQL(1, strSQL)
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'TapiHistory' AND COLUMN_NAME = 'DateEnd'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE TapiHistory ADD COLUMN DateEnd DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.TapiHistory ADD DateEnd DATETIME"
                End If
                ExecuteSQL(1, strSQL)
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'TapiHistory' AND COLUMN_NAME = 'AdrCounterPart'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    ' The counterpart reference is a 32-bit integer on both dialects: LONG on
                    ' Access, INT on SQL Server.
                    strSQL = "ALTER TABLE TapiHistory ADD COLUMN AdrCounterPart LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.TapiHistory ADD AdrCounterPart INT"
                End If
                ExecuteSQL(1, strSQL)
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'TapiHistory' AND COLUMN_NAME = 'TapiNote'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    ' Unlike the steps above, any g_nDatabaseType other than 0 takes the SQL
                    ' Server branch here.
                    strSQL = "ALTER TABLE [TapiHistory] ADD COLUMN TapiNote TEXT(50);"
                Else
                    strSQL = "ALTER TABLE dbo.[TapiHistory] ADD TapiNote [NVARCHAR](50)"
                End If
                ExecuteSQL(1, strSQL)
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA003' AND COLUMN_NAME = 'AgrHubspot'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    ' On Access the flag is added nullable with default 0. On SQL Server it is
                    ' added as NOT NULL DEFAULT 0, which fills existing rows with 0 so the
                    ' constraint holds on a table that already has data.
                    strSQL = "ALTER TABLE [MLA003] ADD COLUMN [AgrHubspot] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA003] ADD [AgrHubspot] [BIT] NOT NULL DEFAULT 0"
                End If
                ExecuteSQL(1, strSQL)
                ' Err.Clear resets the legacy VB Err object. Nothing in this method reads Err, and
                ' exceptions are still handled only by the Try blocks.
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA003' AND COLUMN_NAME = 'AgrMChimpListID'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA003] ADD COLUMN AgrMChimpListID TEXT(50);"
                Else
                    strSQL = "ALTER TABLE dbo.[MLA003] ADD AgrMChimpListID [NVARCHAR](50)"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' Resize steps first confirm the table exists, then read CHARACTER_MAXIMUM_LENGTH of
            ' the column. A missing table or column skips the step without issuing anything.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA002'")
            If drArray.Length > 0 Then
                drArray = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'Acoposi'")
                If drArray.Length > 0 Then
                    intColumnSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                    ' This step only widens the column. A length of 30 gives 30 < 50 and is
                    ' altered to 50, while a length of 50 or 255 is left unchanged.
                    blnFound = intColumnSize < 50
                    If blnFound Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE MLA002 ALTER COLUMN Acoposi TEXT(50);"
                        Else
                            strSQL = "ALTER TABLE MLA002 ALTER COLUMN Acoposi [NVARCHAR](50);"
                        End If
                        ExecuteSQL(1, strSQL)
                    End If
                End If
            End If

            ' AgrInvoicing follows the same flag pattern as AgrHubspot: nullable default 0 on
            ' Access, NOT NULL default 0 on SQL Server.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA003' AND COLUMN_NAME = 'AgrInvoicing'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA003] ADD COLUMN [AgrInvoicing] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA003] ADD [AgrInvoicing] [BIT] NOT NULL DEFAULT 0"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' AgrOrdNo is added as a nullable integer with no default, so existing rows get NULL.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA003' AND COLUMN_NAME = 'AgrOrdNo'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA003] ADD COLUMN [AgrOrdNo] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA003] ADD [AgrOrdNo] INT;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLASendEmail' AND COLUMN_NAME = 'DateSent'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLASendEmail] ADD COLUMN [DateSent] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLASendEmail] ADD [DateSent] DATETIME"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' Adrmemo2 and Adrmemo3 are long-text columns (MEMO on Access, ntext on SQL Server),
            ' so no later size check applies to them.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrmemo2'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA001] ADD COLUMN [Adrmemo2] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA001] ADD [Adrmemo2] [ntext];"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrmemo3'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA001] ADD COLUMN [Adrmemo3] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA001] ADD [Adrmemo3] [ntext];"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrnomail'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA001] ADD COLUMN [Adrnomail] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA001] ADD [Adrnomail] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' CusLinkDB uses the same long-text types as the address memo columns.
            drArray = dtColumns.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'CusLinkDB'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLC001] ADD COLUMN [CusLinkDB] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLC001] ADD [CusLinkDB] [ntext];"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' FColor and ForeColor each repeat the table lookup and widen to 100 only when the
            ' current length is below 100. For example, 40 becomes 100, while 150 is kept.
            drArray = dtColumns.Select("TABLE_NAME = 'POSGastroStyle'")
            If drArray.Length > 0 Then
                drArray = dtColumns.Select("TABLE_NAME = 'POSGastroStyle' AND COLUMN_NAME = 'FColor'")
                If drArray.Length > 0 Then
                    intColumnSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                    blnFound = intColumnSize < 100
                    If blnFound Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE POSGastroStyle ALTER COLUMN FColor TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE POSGastroStyle ALTER COLUMN FColor [NVARCHAR](100);"
                        End If
                        ExecuteSQL(1, strSQL)
                    End If
                End If
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'POSGastroStyle'")
            If drArray.Length > 0 Then
                drArray = dtColumns.Select("TABLE_NAME = 'POSGastroStyle' AND COLUMN_NAME = 'ForeColor'")
                If drArray.Length > 0 Then
                    intColumnSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                    blnFound = intColumnSize < 100
                    If blnFound Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE POSGastroStyle ALTER COLUMN ForeColor TEXT(100);"
                        Else
                            strSQL = "ALTER TABLE POSGastroStyle ALTER COLUMN ForeColor [NVARCHAR](100);"
                        End If
                        ExecuteSQL(1, strSQL)
                    End If
                End If
            End If

            ' LanguageCode is a nullable integer with no default, so rows that existed before the
            ' change hold NULL.
            drArray = dtColumns.Select("TABLE_NAME = 'CRM_Emails' AND COLUMN_NAME = 'LanguageCode'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [CRM_Emails] ADD COLUMN [LanguageCode] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[CRM_Emails] ADD [LanguageCode] [int];"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' Agrnews and AgrExcl are further MLA003 flags added with default 0, following the
            ' same two-dialect pattern.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA003' AND COLUMN_NAME = 'Agrnews'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA003] ADD COLUMN [Agrnews] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA003] ADD [Agrnews] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA003' AND COLUMN_NAME = 'AgrExcl'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA003] ADD COLUMN [AgrExcl] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA003] ADD [AgrExcl] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' Branch on MLB002 is a nullable integer. Existing rows are left NULL because no
            ' default is given.
            drArray = dtColumns.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'Branch'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLB002] ADD COLUMN [Branch] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLB002] ADD [Branch] [int];"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' Everything up to the end of this If runs only when a table named 'Address Documents'
            ' appears in the metadata, including the MLA001.Adrbranch column. The space in the
            ' name is why every statement brackets it.
            drArray = dtColumns.Select("TABLE_NAME = 'Address Documents'")
            If drArray.Length > 0 Then
                ' Orhpurchasenum is added as text of length 25 in both dialects.
                drArray = dtColumns.Select("TABLE_NAME = 'Address Documents' AND COLUMN_NAME = 'Orhpurchasenum'")
                blnFound = drArray.Length <= 0
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Address Documents] ADD COLUMN [Orhpurchasenum] TEXT(25);"
                    Else
                        strSQL = "ALTER TABLE dbo.[Address Documents] ADD [Orhpurchasenum] [NVARCHAR](25)"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
                drArray = dtColumns.Select("TABLE_NAME = 'Address Documents' AND COLUMN_NAME = 'DateEntered'")
                blnFound = drArray.Length <= 0
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Address Documents] ADD COLUMN [DateEntered] DATETIME;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Address Documents] ADD [DateEntered] DATETIME"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
                ' [Entered By] contains a space, so it is bracketed in both dialects and in the
                ' filter value.
                drArray = dtColumns.Select("TABLE_NAME = 'Address Documents' AND COLUMN_NAME = 'Entered By'")
                blnFound = drArray.Length <= 0
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Address Documents] ADD COLUMN [Entered By] TEXT(20);"
                    Else
                        strSQL = "ALTER TABLE dbo.[Address Documents] ADD [Entered By] [NVARCHAR](20)"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
                ' Date_Email_Sent has its own Try. A failure here is swallowed, and the rest of
                ' the block and the later steps still run.
                Try
                    strTable = "Address Documents"
                    strColumn = "Date_Email_Sent"
                    ' Table and column are concatenated into the filter text inside single quotes.
                    ' A name containing a quote would have to be doubled to keep the filter valid;
                    ' the fixed names used here contain none.
                    drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                    blnFound = drArray.Length <= 0
                    If blnFound Then
                        If g_nDatabaseType = 0 Then
                            ' Access gets the DATE type, while the SQL Server branch uses
                            ' datetime.
                            strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [" & strColumn & "] DATE;"
                        Else
                            strSQL = "ALTER TABLE [" & strTable & "] ADD [" & strColumn & "] [datetime];"
                        End If
                        ExecuteSQL(1, strSQL)
                    End If
                Catch ex As Exception
                End Try
                ' Although it checks MLA001, this step sits inside the 'Address Documents' block.
                ' Adrbranch is therefore never added on a database without that table.
                drArray = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'Adrbranch'")
                blnFound = drArray.Length <= 0
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [MLA001] ADD COLUMN [Adrbranch] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[MLA001] ADD [Adrbranch] [int];"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
            End If

            ' Only Branch1P is looked up. When it is missing, Branch1P, Branch2P and Branch3P are
            ' all added in that order, so the presence of Branch1P stands for all three.
            drArray = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'Branch1P'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN Branch1P MEMO;"
                Else
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD Branch1P [ntext];"
                End If
                ExecuteSQL(1, strSQL)

                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN Branch2P MEMO;"
                Else
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD Branch2P [ntext];"
                End If
                ExecuteSQL(1, strSQL)

                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN Branch3P MEMO;"
                Else
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD Branch3P [ntext];"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' Suppocurrency is a 3-character text column in both dialects.
            drArray = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Suppocurrency'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                strTable = "MLS001"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLS001] ADD COLUMN Suppocurrency TEXT (3);"
                Else
                    strSQL = "ALTER TABLE [MLS001] ADD Suppocurrency [nvarchar] (3);"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' CopyP is text of length 250 in both dialects.
            drArray = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'CopyP'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                strTable = "Report Names"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN CopyP TEXT (250);"
                Else
                    strSQL = "ALTER TABLE [Report Names] ADD CopyP [nvarchar] (250);"
                End If
                ExecuteSQL(1, strSQL)
            End If


            ' GetCTF is called with "INNWEB" and "0". MemoWeb is added to MLA001 only when the
            ' returned string is exactly "-1"; any other value skips the step, so the column
            ' appears only on a run made while that value is "-1".
            Dim strLevel As String = g_DatafunctionsDB.GetCTF("INNWEB", "0")
            If strLevel = "-1" Then
                drArray = dtColumns.Select("TABLE_NAME = 'MLA001' AND COLUMN_NAME = 'MemoWeb'")
                blnFound = drArray.Length <= 0
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [MLA001] ADD COLUMN MemoWeb MEMO;"
                    Else
                        strSQL = "ALTER TABLE dbo.[MLA001] ADD MemoWeb [ntext]"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
            End If
            ' Supdisc is a double-precision number in both dialects (DOUBLE on Access, float on
            ' SQL Server).
            drArray = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supdisc'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                strTable = "MLS001"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLS001] ADD COLUMN Supdisc DOUBLE;"
                Else
                    strSQL = "ALTER TABLE [MLS001] ADD Supdisc [float];"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' The five phone and fax resizes share one Try. An exception in any of them skips the
            ' rest of the five but not the steps after this block.
            Try
                ' intNewSize is reassigned before each of the five blocks, all to 50, so each
                ' block can be changed to its own target without affecting the others.
                intNewSize = 50

                strTable = "MLA001"
                strColumn = "Adrphone"
                drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If drArray.Length > 0 Then
                    intCurrentSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                ' This check compares for inequality rather than "less than", so any length other
                ' than 50 is altered. For example, 30 becomes 50, and 100 is also set to 50.
                blnFound = drArray.Length > 0 AndAlso Not (intCurrentSize = intNewSize)
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        ' The size is concatenated from intNewSize, producing for example: ALTER
                        ' TABLE [MLA001] ALTER COLUMN [Adrphone] TEXT(50);
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(" & intNewSize & ");"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](" & intNewSize & ");"
                    End If
                    ExecuteSQL(1, strSQL)
                End If

                intNewSize = 50

                strTable = "MLA001"
                strColumn = "Adrfax"
                drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If drArray.Length > 0 Then
                    intCurrentSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = drArray.Length > 0 AndAlso Not (intCurrentSize = intNewSize)
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(" & intNewSize & ");"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](" & intNewSize & ");"
                    End If
                    ExecuteSQL(1, strSQL)
                End If

                intNewSize = 50

                strTable = "MLA001"
                strColumn = "Adrtelex"
                drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If drArray.Length > 0 Then
                    intCurrentSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = drArray.Length > 0 AndAlso Not (intCurrentSize = intNewSize)
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(" & intNewSize & ");"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](" & intNewSize & ");"
                    End If
                    ExecuteSQL(1, strSQL)
                End If

                intNewSize = 50

                strTable = "MLA002"
                strColumn = "Acophone"
                drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If drArray.Length > 0 Then
                    intCurrentSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = drArray.Length > 0 AndAlso Not (intCurrentSize = intNewSize)
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(" & intNewSize & ");"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](" & intNewSize & ");"
                    End If
                    ExecuteSQL(1, strSQL)
                End If

                intNewSize = 50

                strTable = "MLA002"
                strColumn = "Acofax"
                drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If drArray.Length > 0 Then
                    intCurrentSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = drArray.Length > 0 AndAlso Not (intCurrentSize = intNewSize)
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(" & intNewSize & ");"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](" & intNewSize & ");"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception
            End Try

            ' AcoInactive is a flag defaulting to 0, nullable on Access and NOT NULL on SQL
            ' Server.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA002' AND COLUMN_NAME = 'AcoInactive'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA002] ADD COLUMN [AcoInactive] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA002] ADD [AcoInactive] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' Cusemail is text of length 100 in both dialects.
            drArray = dtColumns.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusemail'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                strTable = "MLC001"
                strColumn = "Cusemail"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLC001] ADD COLUMN Cusemail TEXT (100);"
                Else
                    strSQL = "ALTER TABLE [MLC001] ADD Cusemail [nvarchar] (100);"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' DeviceId is altered when its length is below 150, but to a much larger type:
            ' TEXT(2000) on Access and NVARCHAR(MAX) on SQL Server. For example, a length of 100
            ' triggers the change.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA010'")
            If drArray.Length > 0 Then
                drArray = dtColumns.Select("TABLE_NAME = 'MLA010' AND COLUMN_NAME = 'DeviceId'")
                If drArray.Length > 0 Then
                    ' When DeviceId is absent, intColumnSize still holds the ForeColor length from
                    ' earlier. The Length > 0 test on the next line keeps that old value from
                    ' being used.
                    intColumnSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = drArray.Length > 0 AndAlso intColumnSize < 150
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLA010 ALTER COLUMN DeviceId TEXT(2000);"
                    Else
                        strSQL = "ALTER TABLE MLA010 ALTER COLUMN DeviceId [NVARCHAR](MAX);"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
            End If

            ' PUSHNotification is another default-0 flag, added with the same two-dialect pattern.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA010' AND COLUMN_NAME = 'PUSHNotification'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA010] ADD COLUMN [PUSHNotification] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA010] ADD [PUSHNotification] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA010' AND COLUMN_NAME = 'PhoneNum'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA010] ADD COLUMN [PhoneNum] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA010] ADD [PhoneNum] [NVARCHAR](100);"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA010' AND COLUMN_NAME = 'Nr'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    ' Nr is added as an auto-incrementing integer starting at 1 with step 1, and
                    ' the same column definition is sent to both dialects.
                    strSQL = "ALTER TABLE [MLA010] ADD COLUMN [Nr] INT IDENTITY(1,1);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA010] ADD [Nr] INT IDENTITY(1,1);"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'MLA010' AND COLUMN_NAME = 'Email'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    ' Email defaults to 1, unlike the other flags added here, so existing and new
                    ' rows start with it set to true.
                    strSQL = "ALTER TABLE [MLA010] ADD COLUMN [Email] BIT DEFAULT 1 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA010] ADD [Email] [BIT] NOT NULL DEFAULT 1;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' selectedadrnum is a nullable integer with no default.
            drArray = dtColumns.Select("TABLE_NAME = 'MLA010' AND COLUMN_NAME = 'selectedadrnum'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLA010] ADD COLUMN [selectedadrnum] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLA010] ADD [selectedadrnum] INT;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' SupOB is a default-0 flag on MLS001.
            drArray = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'SupOB'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLS001] ADD COLUMN [SupOB] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLS001] ADD [SupOB] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
                Err.Clear()
            End If

            ' BigLabel, SmallLabel and BigLabelAdd are default-0 flags on [Report Names]. Each is
            ' checked and added on its own, unlike the Branch columns.
            drArray = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'BigLabel'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN [BigLabel] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD [BigLabel] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'SmallLabel'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN [SmallLabel] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD [SmallLabel] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' UserName on [Open Forms] is text of length 30.
            drArray = dtColumns.Select("TABLE_NAME = 'Open Forms' AND COLUMN_NAME = 'UserName'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Open Forms] ADD COLUMN [UserName] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Open Forms] ADD [UserName] [NVARCHAR](30);"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' DateEntered on [Open Forms] is a plain nullable DATETIME, the same as the other
            ' DateEntered columns added above.
            drArray = dtColumns.Select("TABLE_NAME = 'Open Forms' AND COLUMN_NAME = 'DateEntered'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Open Forms] ADD COLUMN [DateEntered] DATETIME;"
                Else
                    strSQL = "ALTER TABLE dbo.[Open Forms] ADD [DateEntered] DATETIME"
                End If
                ExecuteSQL(1, strSQL)
            End If

            drArray = dtColumns.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'BigLabelAdd'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [Report Names] ADD COLUMN [BigLabelAdd] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD [BigLabelAdd] [BIT] NOT NULL DEFAULT 0;"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' ModuleRecordNr is converted to text of length 50 whenever its DATA_TYPE value is
            ' anything other than 130. This step has its own Try, so a failure does not stop the
            ' remaining steps.
            Try
                strTable = "MLAFTPDocuments"
                strColumn = "ModuleRecordNr"
                drArray = dtColumns.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = '" & strColumn & "'")
                If drArray.Length > 0 Then
                    ' The Object-to-Integer comparison relies on late binding, which Visual Basic
                    ' only allows with Option Strict Off.
                    blnFound = drArray(0)("DATA_TYPE") <> 130
                    If blnFound Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] TEXT(50);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & strTable & "] ALTER COLUMN [" & strColumn & "] [nvarchar](50)"
                        End If
                        ExecuteSQL(1, strSQL)
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Supminpoval is a double-precision number, DOUBLE on Access and float on SQL Server.
            drArray = dtColumns.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'Supminpoval'")
            blnFound = drArray.Length <= 0
            If blnFound Then
                strTable = "MLS001"
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLS001] ADD COLUMN Supminpoval DOUBLE;"
                Else
                    strSQL = "ALTER TABLE [MLS001] ADD Supminpoval [float];"
                End If
                ExecuteSQL(1, strSQL)
            End If

            ' Document becomes unlimited text only when its length is exactly 100. A length of 99
            ' or 255 is left alone, and a missing column leaves intDocumentSize at 0, so no change
            ' is made.
            Try
                drArray = dtColumns.Select("TABLE_NAME = 'MLA014' AND COLUMN_NAME = 'Document'")
                If drArray.Length > 0 Then
                    intDocumentSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = intDocumentSize = 100
                If blnFound Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [MLA014] ALTER COLUMN [Document] MEMO;"
                    Else
                        strSQL = "ALTER TABLE [MLA014] ALTER COLUMN [Document] [nvarchar](MAX);"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception
            End Try

            ' Comments on MLA014 becomes unlimited text only when its length is exactly 250. The
            ' statement uses strTable "MLA014" and strColumn "Comments", both assigned within this
            ' block.
            Try
                strTable = "MLA014"
                drArray = dtColumns.Select("TABLE_NAME = 'MLA014' AND COLUMN_NAME = 'Comments'")
                If drArray.Length > 0 Then
                    intCommentsSize = CInt(drArray(0)("CHARACTER_MAXIMUM_LENGTH"))
                End If
                blnFound = intCommentsSize = 250
                If blnFound Then
                    strTable2 = "Modify Field"
                    strColumn = "Comments"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] MEMO;"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strColumn & "] nvarchar(MAX);"
                    End If
                    ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception
            End Try
            ' Reached only if no exception escaped to the outer Catch. Inner Try blocks that
            ' swallowed an error do not prevent a True result.
            blnOK = True


        Catch ex As Exception
        End Try

        Return blnOK

    End Function

End Class
