' Brings an existing database up to date by adding the columns that later code expects, with one
' Check method per upgrade step (39, 38, 37, 36 and 34 here). Every method reads the shared
' SchemaTableT, whose rows pair a TABLE_NAME with a COLUMN_NAME. It first confirms that the target
' table exists, then looks up each column, and only a missing column gets an ALTER TABLE
' statement. The shared g_nDatabaseType flag picks the statement text: 0 gives the Access/Jet
' dialect (ADD COLUMN, LONG, DOUBLE, MEMO, TEXT(n)), and the other branch gives SQL Server syntax
' (dbo schema, INT, FLOAT, ntext, VARCHAR). Each statement goes through BLLDF.ExecuteSQL, and any
' exception ends the method with False, leaving columns already added in place.
Imports melraNo.innGlobal
Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Public Class ctsService
#Region "Class Level variables"
#End Region

#Region "Upgrade Database to the latest version"

    ''' <summary>
    ''' Adds the missing columns of [Open Item] and OpenItem_Ticketing. Each column is looked up on
    ''' its own, so a database that already has some of them gets only the rest. Returns True when
    ''' every needed ALTER ran, and False at the first exception; ALTERs run before that point stay
    ''' applied and the later ones are not attempted in that call.
    ''' </summary>
    Private Function Check39() As Boolean
        Dim strSQL As String = String.Empty
        ' Receives the result of each SchemaTableT.Select in turn; a zero-length array means no
        ' schema row matched the filter.
        Dim drTable() As DataRow

        Try

            ' The table name contains a space, so every statement below has to bracket it. If no
            ' schema row names this table, all fourteen column checks are skipped and control goes
            ' straight to the OpenItem_Ticketing section.
            drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item'")
            If drTable.Length > 0 Then

                ' A filter on both TABLE_NAME and COLUMN_NAME matches at most the rows for that
                ' one column, so Length <= 0 means the column is absent. Nothing in this method
                ' reloads SchemaTableT, so every lookup reflects the schema as it stood before the
                ' call.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'MeetingDNr'")
                If drTable.Length <= 0 Then
                    ' In dialect 0, ADD COLUMN and LONG (a 32-bit integer) are Access/Jet syntax.
                    ' The other branch uses SQL Server syntax, where ADD takes no COLUMN keyword,
                    ' the table is qualified with dbo, and INT is the 32-bit integer.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [MeetingDNr] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [MeetingDNr] INT"
                    End If
                    ' If this statement throws, control jumps to the Catch and none of the
                    ' remaining columns in this method are added during this call.
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'CRNumber'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [CRNumber] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [CRNumber] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' Example: on SQL Server (g_nDatabaseType = 1) where [Open Item] lacks only
                ' EmailSent, this Select returns zero rows and only the NOT NULL DEFAULT 0
                ' statement below runs, while every other column block finds its row and is
                ' skipped.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'EmailSent'")
                If drTable.Length <= 0 Then
                    ' Flag columns differ by dialect. Access gets a nullable BIT with default 0.
                    ' SQL Server gets NOT NULL with DEFAULT 0, and that default fills existing
                    ' rows, so the NOT NULL constraint can be met on a table that already holds
                    ' data.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN EmailSent BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD EmailSent [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'TPNumber'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [TPNumber] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [TPNumber] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'Requestor'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [Requestor] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [Requestor] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'Status'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [Status] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [Status] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' Text columns use TEXT (n) in Access and VARCHAR(n) in SQL Server, both with the
                ' same 30-character limit.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'Version'")
                If drTable.Length <= 0 Then
                    ' This block and the OIChargeNOTReason block test for 1 explicitly rather than
                    ' falling into a plain Else like the integer and flag blocks.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN Version TEXT (30);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD Version VARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'Modules'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [Modules] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [Modules] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' Linked, OIChargedNOT and ShowSubOI follow the same flag pattern as EmailSent:
                ' nullable with default 0 in Access, NOT NULL DEFAULT 0 in SQL Server.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'Linked'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN Linked BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD Linked [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OIChargedNOT'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN OIChargedNOT BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD OIChargedNOT [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OIInvoice'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN [OIInvoice] LONG;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD [OIInvoice] INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OIChargeNOTReason'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN OIChargeNOTReason TEXT (30);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD OIChargeNOTReason VARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' DOUBLE in Access and FLOAT in SQL Server are both 8-byte floating-point types,
                ' so fractional effort values keep the same precision on either database.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'OITotalEffort'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN OITotalEffort DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD OITotalEffort FLOAT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Open Item' AND COLUMN_NAME = 'ShowSubOI'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [Open Item] ADD COLUMN ShowSubOI BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[Open Item] ADD ShowSubOI [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If

            ' OpenItem_Ticketing:
            drTable = SchemaTableT.Select("TABLE_NAME = 'OpenItem_Ticketing'")
            ' This section runs whether or not [Open Item] exists, because its table check is
            ' independent of the first block.
            If drTable.Length > 0 Then

                ' OIEffort uses the same DOUBLE/FLOAT pairing as OITotalEffort on [Open Item].
                drTable = SchemaTableT.Select("TABLE_NAME = 'OpenItem_Ticketing' AND COLUMN_NAME = 'OIEffort'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [OpenItem_Ticketing] ADD COLUMN OIEffort DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.[OpenItem_Ticketing] ADD OIEffort FLOAT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' SChange and OIBugs are flag columns: nullable with default 0 in Access, NOT NULL
                ' with DEFAULT 0 in SQL Server.
                drTable = SchemaTableT.Select("TABLE_NAME = 'OpenItem_Ticketing' AND COLUMN_NAME = 'SChange'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [OpenItem_Ticketing] ADD COLUMN SChange BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[OpenItem_Ticketing] ADD SChange [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'OpenItem_Ticketing' AND COLUMN_NAME = 'OIBugs'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [OpenItem_Ticketing] ADD COLUMN OIBugs BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[OpenItem_Ticketing] ADD OIBugs [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'OpenItem_Ticketing' AND COLUMN_NAME = 'InnUser'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' Jet SQL accepts the type name in any letter case, so Long here is the
                        ' same 32-bit LONG used elsewhere.
                        strSQL = "ALTER TABLE [OpenItem_Ticketing] ADD COLUMN InnUser Long;"
                    Else
                        strSQL = "ALTER TABLE dbo.[OpenItem_Ticketing] ADD InnUser INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'OpenItem_Ticketing' AND COLUMN_NAME = 'OIOrderText'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' MEMO in Access and ntext in SQL Server are both long-text types without
                        ' the fixed length limit of TEXT (n) or VARCHAR(n).
                        strSQL = "ALTER TABLE [OpenItem_Ticketing] ADD COLUMN OIOrderText MEMO;"
                    Else
                        strSQL = "ALTER TABLE dbo.[OpenItem_Ticketing] ADD OIOrderText [ntext]"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If

            ' Reached only when every lookup and every needed ALTER finished without throwing,
            ' including the case where nothing was missing and no SQL ran.
            Return True

        Catch ex As Exception
            ' The exception itself is discarded, so the caller sees only the Boolean result and
            ' not which statement failed.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds the missing columns of Employees. Unlike Check39, several blocks here test one sentinel
    ''' column and then add a whole group, so a group's presence is judged by its first member
    ''' alone.
    ''' </summary>
    Private Function Check38() As Boolean
        Dim strSQL As String = String.Empty
        Dim drTable() As DataRow

        Try

            ' If Employees has no schema row, nothing is altered and the method returns True.
            drTable = SchemaTableT.Select("TABLE_NAME = 'Employees'")
            If drTable.Length > 0 Then

                ' Only Company is looked up; when it is missing, Company and six more columns
                ' (Date Updated, Updated By, Performance Type, EntryID, Inactive, Capacity) are
                ' added in sequence. If Company already exists, none of the six are looked up or
                ' added, even when some are absent.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'Company'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN Company LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD Company INT"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    ' The column name contains a space, so it is bracketed. Access gets a DATE
                    ' column and SQL Server a DATETIME, both of which hold a date with a time of
                    ' day.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN [Date Updated] DATE;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD [Date Updated] DATETIME;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN [Updated By] TEXT (10);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD [Updated By] VARCHAR(10)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN [Performance Type] LONG "
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD [Performance Type] [INT] "
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)


                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN EntryID TEXT (250);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD EntryID VARCHAR(250)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    ' Inactive follows the flag pattern: nullable with default 0 in Access, NOT
                    ' NULL with DEFAULT 0 in SQL Server so that existing employee rows get 0.
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD Inactive [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    ' Capacity is stored as an 8-byte floating-point value in both dialects
                    ' (DOUBLE and FLOAT).
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN Capacity DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD Capacity [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' Pword and Fax each stand alone: each is looked up and added only for itself.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'Pword'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN Pword TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD Pword VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'Fax'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN Fax TEXT (30);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD Fax VARCHAR(30)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'NavWidth'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN NavWidth DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD NavWidth [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' GrdHeightM is the sentinel for four floating-point columns (GrdHeightM,
                ' GrdHeightOI, GrdHeightT, GrdHeightCR), which are added together only when
                ' GrdHeightM is missing.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'GrdHeightM'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightM DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdHeightM [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightOI DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdHeightOI [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightT DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdHeightT [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdHeightCR DOUBLE;"
                    Else
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdHeightCR [FLOAT];"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' GrdWidthM is the sentinel for ten columns: five GrdWidth columns of up to 100
                ' characters and five Sort columns of up to 20. For example, if GrdWidthM exists
                ' but SortTP does not, this block adds nothing.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'GrdWidthM'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthM TEXT (100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdWidthM VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthOI TEXT (100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdWidthOI VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthT TEXT (100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdWidthT VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthCR TEXT (100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdWidthCR VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)


                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthTP TEXT (100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdWidthTP VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN SortM TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD SortM VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN SortOI TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD SortOI VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN SortT TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD SortT VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN SortCR TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD SortCR VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN SortTP TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD SortTP VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' EmpSort is the sentinel for six 20-character columns (EmpSort, MTSort, CatSort,
                ' PhaseSort, VersionSort, DefSort), which are all added in this one block when
                ' EmpSort is absent.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'EmpSort'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN EmpSort TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD EmpSort VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN MTSort TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD MTSort VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN CatSort TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD CatSort VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN PhaseSort TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD PhaseSort VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN VersionSort TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD VersionSort VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN DefSort TEXT (20);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD DefSort VARCHAR(20)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' GrdWidthEmpOIs is looked up on its own, so it is added even when the GrdWidthM
                ' group already exists.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'GrdWidthEmpOIs'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE Employees ADD COLUMN GrdWidthEmpOIs TEXT (100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.Employees ADD GrdWidthEmpOIs VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If

                ' On SQL Server this column is NVARCHAR, which stores Unicode text, unlike the
                ' VARCHAR text columns added above.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'RFIDCode'")
                If drTable.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        strSQL = "ALTER TABLE [Employees] ADD COLUMN RFIDCode TEXT(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[Employees] ADD RFIDCode [NVARCHAR](50)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If

                ' WebID is likewise NVARCHAR on SQL Server, with room for up to 128 characters.
                drTable = SchemaTableT.Select("TABLE_NAME = 'Employees' AND COLUMN_NAME = 'WebID'")
                If drTable.Length <= 0 Then
                    If (g_nDatabaseType = 0) Then
                        strSQL = "ALTER TABLE [Employees] ADD COLUMN WebID TEXT (128);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[Employees] ADD WebID [NVARCHAR](128)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If

            ' True covers both the case where columns were added and the case where Employees was
            ' already complete or absent.
            Return True

        Catch ex As Exception
            ' As in Check39, a failed ALTER leaves the earlier columns of the same call in place.
            ' A partly added sentinel group is not added again once its sentinel column exists.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds the PlanNr integer column to ServiceDocu when the table exists and the column does not.
    ''' Returns False only if the lookup or the ALTER throws.
    ''' </summary>
    Private Function Check37() As Boolean
        Dim strSQL As String = String.Empty
        Dim drTable() As DataRow

        Try
            drTable = SchemaTableT.Select("TABLE_NAME = 'ServiceDocu'")
            If drTable.Length > 0 Then
                'ServiceDocu
                drTable = SchemaTableT.Select("TABLE_NAME = 'ServiceDocu' AND COLUMN_NAME = 'PlanNr'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        ' INT in Access and Integer in SQL Server both name a 32-bit integer, so
                        ' PlanNr has the same range on either database.
                        strSQL = "ALTER TABLE [ServiceDocu] ADD COLUMN [PlanNr] INT"
                    Else
                        strSQL = "ALTER TABLE dbo.[ServiceDocu] ADD [PlanNr] Integer"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds three integer columns to ServiceReporting and a TicketNo column to PlanSchedule. Each
    ''' table and each column is looked up on its own, and the first exception ends the method with
    ''' False.
    ''' </summary>
    Private Function Check36() As Boolean
        Dim strSQL As String
        Dim drTable() As DataRow

        Try
            drTable = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting'")
            If drTable.Length > 0 Then
                'ServiceReporting
                drTable = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'TicketNo'")
                ' TicketNo, Minutes and DASplit are each looked up and added independently, so a
                ' table that has one or two of them only gets the rest.
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [TicketNo] INT"
                    Else
                        strSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [TicketNo] Integer"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                'ServiceReporting
                drTable = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'Minutes'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [Minutes] INT"
                    Else
                        strSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [Minutes] Integer"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
                drTable = SchemaTableT.Select("TABLE_NAME = 'ServiceReporting' AND COLUMN_NAME = 'DASplit'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [ServiceReporting] ADD COLUMN [DASplit] INT"
                    Else
                        strSQL = "ALTER TABLE dbo.[ServiceReporting] ADD [DASplit] Integer"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If
            ' PlanSchedule is checked even when ServiceReporting is absent. Check34 adds a
            ' different set of columns to this same table, so the two methods do not overlap.
            drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If drTable.Length > 0 Then
                'PlanSchedule
                drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'TicketNo'")
                If drTable.Length <= 0 Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN [TicketNo] INT"
                    Else
                        strSQL = "ALTER TABLE dbo.[PlanSchedule] ADD [TicketNo] Integer"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Adds four PlanSchedule columns: two text columns, a flag and a date. Each column is looked
    ''' up and added on its own, and a missing PlanSchedule table leaves the method returning True
    ''' without any SQL.
    ''' </summary>
    Private Function Check34() As Boolean
        Dim strSQL As String = String.Empty
        Dim drTable() As DataRow
        Dim dv As DataView = Nothing
        Dim blnColExists As Boolean = False
        Dim strModull As String = String.Empty
        Dim strTab As String = String.Empty
        Dim strCol As String = String.Empty

        Try
            strModull = "34"
            strTab = "PlanSchedule"
            drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule'")
            If drTable.Length > 0 Then

                drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'SubjectPlan'")
                If drTable.Length <= 0 Then

                    strCol = "SubjectPlan"

                    If g_nDatabaseType = 0 Then
                        ' Jet SQL treats VARCHAR as a synonym for TEXT, so both dialects produce a
                        ' 50-character text column from nearly the same statement.
                        strSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN SubjectPlan VARCHAR(50);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[PlanSchedule] ADD SubjectPlan VARCHAR(50)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                    Err.Clear()
                End If

                drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlacePlan'")
                If drTable.Length <= 0 Then

                    If g_nDatabaseType = 0 Then
                        ' PlacePlan allows up to 100 characters, twice the limit of SubjectPlan.
                        strSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN PlacePlan VARCHAR(100);"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[PlanSchedule] ADD PlacePlan VARCHAR(100)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                    Err.Clear()

                End If
                drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanDismiss'")
                If drTable.Length <= 0 Then

                    If g_nDatabaseType = 0 Then
                        ' PlanDismiss uses the flag pattern: nullable with default 0 in Access,
                        ' NOT NULL with DEFAULT 0 in SQL Server so that existing schedule rows get
                        ' 0.
                        strSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN PlanDismiss BIT DEFAULT 0 NULL;"
                    Else
                        strSQL = "ALTER TABLE dbo.[PlanSchedule] ADD PlanDismiss [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
                drTable = SchemaTableT.Select("TABLE_NAME = 'PlanSchedule' AND COLUMN_NAME = 'PlanSnooze'")
                If drTable.Length <= 0 Then

                    If g_nDatabaseType = 0 Then
                        ' Access DATE and SQL Server DATETIME both hold a date together with a
                        ' time of day.
                        strSQL = "ALTER TABLE [PlanSchedule] ADD COLUMN PlanSnooze DATE;"
                    Else
                        strSQL = "ALTER TABLE dbo.[PlanSchedule] ADD PlanSnooze DATETIME;"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)

                End If
            End If

            ' Reached when PlanSchedule is absent, or when all four lookups and any needed ALTERs
            ' finished without an exception.
            Return True

        Catch ex As Exception
            ' Columns added before the failing statement stay in the table, and the remaining ones
            ' are not attempted in this call.
            Return False
        End Try
    End Function

#End Region

End Class
