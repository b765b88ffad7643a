Option Strict Off
Option Explicit On

Imports DBAccessForms.clsDBAccessForms
Imports DBAccessReports.clsDBAccessReports
Imports DBAccessMLI.DBAccessMLI
Imports mivelorDefaultValues.clsMivelorDefaultValues
Imports mivelorServices.clsMivelorServices
Imports DBAccessMDM
Imports fennoNex

Partial Public Class ctsStocks
    ''' <summary>
    ''' Brings the stock database schema up to the layout this form needs. Each step looks up
    ''' SchemaTableT (columns) or SchemaTable (indexes) and runs a DDL statement only when the
    ''' lookup shows the change is still due, so a database that is already current runs almost no
    ''' statements. Returns True only when the whole sequence finishes without an exception reaching
    ''' the outer Catch.
    ''' </summary>
    Private Function Check135() As Boolean
        ' The step flag. Each step sets it from its own lookup before testing it. The first step
        ' only ever sets it to True, and relies on a newly declared Boolean starting as False.
        Dim AlterExists As Boolean
        ' Holds the length read from CHARACTER_MAXIMUM_LENGTH for the widen steps. It starts at 0
        ' and is never reset between steps.
        Dim lLength As Integer
        ' Holds DATA_TYPE for the Setdetpos, PodordPos and Podordnum tests. From the MetTitle
        ' steps on, it also holds character lengths, so a type code and a length can meet in the
        ' same variable.
        Dim lType As Integer
        ' Each Select returns a new array, and the variable is simply pointed at the latest
        ' result.
        Dim rows() As DataRow
        Dim ErrorInfo As String
        Dim strSQL As String = String.Empty
        ' Builds the bracketed table names in the ArtGleHarten block, the STK_com loop and the
        ' PODocuments Comments step. Elsewhere the table name is written into the statement text.
        Dim strTable As String
        ' The counter for the STK_com, supplier, EORange and Artcomm3 loops. Each loop sets its
        ' own range.
        Dim ii As Integer
        ' Holds the generated column name in the EORange loop.
        Dim strColumn As String
        ' Holds the generated MDM_MATERIALS column name. The same string builds both the Select
        ' filter and the ALTER statement, so the lookup and the add always name the same column.
        Dim Koppel As String
        ' The inner counter for the supplier sub-groups in the MDM_MATERIALS loop.
        Dim jj As Integer
        Dim strField As String
        Dim strAction As String

        ' Stays False if any statement outside the inner Try blocks throws. The outer Catch then
        ' skips every later step, so one failed statement leaves the rest of the upgrade undone
        ' and the method reports failure.
        Check135 = False
        ' Steps run in the order written. This method does not reload SchemaTableT or SchemaTable
        ' itself, so every decision below reads the schema as it stood when the method began.
        Try
            ErrorInfo = "135"

            strTable = "MLI007"
            ' Table and column are matched together. If MLI007 itself is missing, the column
            ' counts as missing too and the ALTER is sent; an exception from it reaches the outer
            ' Catch.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grploc'")
            If rows.Length <= 0 Then
                ' This is the only assignment here, and there is no matching False branch, because
                ' AlterExists has not been used yet.
                AlterExists = True
            End If
            If AlterExists = True Then
                ' A g_nDatabaseType of 0 selects the Access (Jet) dialect: ADD COLUMN, LONG, MEMO,
                ' TEXT(n), DOUBLE. This Else sends any other value to the SQL Server form. The
                ' ElseIf = 1 branches used by most later steps build no statement for values other
                ' than 0 and 1.
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI007 ADD COLUMN [Grploc] LONG;"
                Else
                    ' This SQL Server form has no dbo prefix and no semicolon.
                    strSQL = "ALTER TABLE MLI007 ADD [Grploc] [int]"
                End If
                ' Statements outside the MDM part go through BLLDF with 1 as the first argument.
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' ArtText is a long-text column on MLI001.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtText'")
            ' Rule for every add-column step: an empty Select result means the column is missing
            ' and gets added. A column that is already listed is never changed by these steps,
            ' whatever its current type or size.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                ' The types are paired the same way throughout: LONG with int, DOUBLE with FLOAT,
                ' TEXT(n) with NVARCHAR(n) at the same length, MEMO with NTEXT, DATETIME with
                ' datetime, and BIT with bit.
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [ArtText] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    ' NTEXT is the SQL Server type chosen here to pair with the Access MEMO
                    ' column.
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [ArtText] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The table in this step receives a 250-character description column.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIebay' AND COLUMN_NAME = 'ArtebayDescription'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIebay ADD COLUMN [ArtebayDescription] TEXT(250);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIebay ADD [ArtebayDescription] [NVARCHAR](250);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' SetLink and SetLink1 on MLI011 are checked one at a time, so either can be added
            ' without the other.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI011' AND COLUMN_NAME = 'SetLink'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI011 ADD COLUMN [SetLink] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI011 ADD [SetLink] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI011' AND COLUMN_NAME = 'SetLink1'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI011 ADD COLUMN [SetLink1] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI011 ADD [SetLink1] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Setdetlinkpos is an integer column on MLI012, separate from the Setdetpos type
            ' change further down.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI012' AND COLUMN_NAME = 'Setdetlinkpos'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI012 ADD COLUMN [Setdetlinkpos] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI012 ADD [Setdetlinkpos] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The next ten steps each look up one column of the same table, so a database that
            ' already has some of these columns gets only the missing ones.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicSub'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' Four 150-character text columns come first, followed by a DOUBLE, a bit flag
                    ' and three integer ID columns.
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicSub] TEXT(150);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicSub] [NVARCHAR](150)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicDel'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicDel] TEXT(150);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicDel] [NVARCHAR](150)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicPay'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicPay] TEXT(150);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicPay] [NVARCHAR](150)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicWar'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicWar] TEXT(150);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicWar] [NVARCHAR](150)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicdelcost'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' The cost column is DOUBLE on Access and FLOAT on SQL Server.
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicdelcost] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicdelcost] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicdelfree'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' Access gets a nullable bit with default 0. SQL Server needs NOT NULL and
                    ' DEFAULT 0 together so the column can be added to a table that already has
                    ' rows; each existing row receives 0.
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicdelfree] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicdelfree] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicWarID'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' The three ID columns in this run are LONG on Access and int on SQL Server.
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicWarID] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicWarID] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicPayID'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicPayID] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicPayID] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIRicardo' AND COLUMN_NAME = 'ArtRicDelID'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIRicardo ADD COLUMN [ArtRicDelID] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIRicardo ADD [ArtRicDelID] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' DiscountLevel gets a 50-character Grpdesc column.
            rows = SchemaTableT.Select("TABLE_NAME = 'DiscountLevel' AND COLUMN_NAME = 'Grpdesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE DiscountLevel ADD COLUMN [Grpdesc] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.DiscountLevel ADD [Grpdesc] [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' PriceHistory gets the bPurchase flag. On SQL Server, price rows that already exist
            ' receive 0.
            rows = SchemaTableT.Select("TABLE_NAME = 'PriceHistory' AND COLUMN_NAME = 'bPurchase'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE PriceHistory ADD COLUMN [bPurchase] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.PriceHistory ADD [bPurchase] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' CreatedBy and ModifiedBy are each 20 characters and are checked separately.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'CreatedBy'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [CreatedBy] TEXT(20);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [CreatedBy] [NVARCHAR](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ModifiedBy'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [ModifiedBy] TEXT(20);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [ModifiedBy] [NVARCHAR](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' SetdetOldartnum on MLI012 is 30 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI012' AND COLUMN_NAME = 'SetdetOldartnum'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI012 ADD COLUMN [SetdetOldartnum] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI012 ADD [SetdetOldartnum] [NVARCHAR](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artsync uses the usual bit pairing, so existing SQL Server rows start at 0.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsync'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artsync] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artsync] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Index lookups use SchemaTable, not SchemaTableT, and match index name and column
            ' together. An index named Artnumkey on any other column does not count as present.
            rows = SchemaTable.Select("TABLE_NAME = 'MLI021' AND INDEX_NAME = 'Artnumkey' AND COLUMN_NAME = 'Artnum'")
            ' This step starts from True and clears the flag when the index row exists. That is
            ' the reverse of the column steps' form, with the same outcome.
            AlterExists = True
            If rows.Length > 0 Then
                AlterExists = False
            End If
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' The Access form has no semicolon and ends with a trailing space. Both MLI021
                    ' and MLI022 get an index named Artnumkey.
                    strSQL = "CREATE INDEX Artnumkey on MLI021 (Artnum) "
                Else
                    ' The SQL Server form places the non-clustered index on the PRIMARY filegroup;
                    ' the Access form is a plain CREATE INDEX.
                    strSQL = "CREATE NONCLUSTERED INDEX Artnumkey on MLI021 (Artnum) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The filter spells the column ArtNum. DataTable.Select compares text without regard
            ' to case unless the table's CaseSensitive property is set, so by default either
            ' spelling finds the same row.
            rows = SchemaTable.Select("TABLE_NAME = 'MLI022' AND INDEX_NAME = 'Artnumkey' AND COLUMN_NAME = 'ArtNum'")
            AlterExists = True
            If rows.Length > 0 Then
                AlterExists = False
            End If
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "CREATE INDEX Artnumkey on MLI022 (ArtNum) "
                Else
                    strSQL = "CREATE NONCLUSTERED INDEX Artnumkey on MLI022 (ArtNum) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artdeprec, Artarbeit, Artarbeitex and Artarbeitfcamt are DOUBLE/FLOAT. Artarbeitfc
            ' is 3-character text and Artarbeitexcdateup is a date.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdeprec'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdeprec] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdeprec] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artarbeit'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artarbeit] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artarbeit] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artarbeitfc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' The double space before TEXT does not change the statement.
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artarbeitfc]  TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artarbeitfc] [NVARCHAR](3);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artarbeitex'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artarbeitex] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artarbeitex] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artarbeitfcamt'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artarbeitfcamt] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artarbeitfcamt] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artarbeitexcdateup'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artarbeitexcdateup] DATETIME;"
                Else
                    ' Any non-zero database type takes this branch. The table name has no dbo.
                    ' prefix, so on SQL Server the connection's default schema applies.
                    strSQL = "ALTER TABLE MLI001 ADD [Artarbeitexcdateup] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Unlike the add steps, this type change first checks that MLI012 is listed, so it is
            ' skipped entirely when the table is missing.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI012'")
            If rows.Length > 0 Then
                ' lType is not cleared before this lookup. If Setdetpos has no schema row, lType
                ' keeps its previous value (0 the first time it is used) and the test below still
                ' decides on it.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI012' AND COLUMN_NAME = 'Setdetpos'")
                If rows.Length > 0 Then
                    ' DATA_TYPE is taken from the first matching row and converted to Integer at
                    ' run time. A DBNull in that field would throw and send control to the outer
                    ' Catch.
                    lType = rows(0)("DATA_TYPE")
                End If
                ' The ALTER runs on every start unless DATA_TYPE reads exactly 3 for Setdetpos.
                AlterExists = lType <> 3
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        ' ALTER COLUMN keeps the Setdetpos column and changes its type to LONG or
                        ' INT.
                        strSQL = "ALTER TABLE MLI012 ALTER COLUMN [Setdetpos] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLI012 ALTER COLUMN [Setdetpos] [INT]"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            End If
            ' PohBranch on MLI002 is an integer column.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohBranch'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohBranch] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohBranch] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' OldPohnum is 30 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'OldPohnum'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [OldPohnum] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [OldPohnum] [NVARCHAR](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSproject'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSproject] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSproject] [NVARCHAR](50)"
                End If
                ' PohSproject stands for a group of nine columns. When it is missing, PohSCC,
                ' PohSDate1 to PohSDate4 and PohSuser1 to PohSuser4 are added without their own
                ' checks, on the assumption that they are missing too.
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    ' As with the other unchecked adds in this group, an exception here goes to
                    ' the outer Catch. The remaining grouped columns and every later step are then
                    ' left undone.
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSCC] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSCC] [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    ' The four PohSDate columns are DATETIME on both engines.
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSDate1] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSDate1] [datetime]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSDate2] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSDate2] [datetime]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSDate3] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSDate3] [datetime]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSDate4] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSDate4] [datetime]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    ' The four PohSuser columns are 50 characters, the same width as PohSproject
                    ' and PohSCC.
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSuser1] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSuser1] [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSuser2] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSuser2] [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSuser3] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSuser3] [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohSuser4] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohSuser4] [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artforcurrency on MLIPurchPrice is 3 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIPurchPrice' AND COLUMN_NAME = 'Artforcurrency'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [Artforcurrency] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [Artforcurrency] [NVARCHAR](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIPurchPrice' AND COLUMN_NAME = 'Artfactor1'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [Artfactor1] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [Artfactor1] [FLOAT]"
                End If
                ' Artfactor1 stands for its group. Artfactor2, Artfactor3, Arttranspo2 and
                ' Arttranspo3 are added with it, without their own checks.
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    ' Artfactor2 and Artfactor3 share the DOUBLE/FLOAT type of Artfactor1.
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [Artfactor2] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [Artfactor2] [FLOAT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [Artfactor3] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [Artfactor3] [FLOAT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    ' Arttranspo2 and Arttranspo3 are also DOUBLE/FLOAT.
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [Arttranspo2] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [Arttranspo2] [FLOAT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [Arttranspo3] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [Arttranspo3] [FLOAT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Pohreadytopay is a bit flag on MLI002.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohreadytopay'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [Pohreadytopay] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [Pohreadytopay] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' ArtPerformanceType is 20 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtPerformanceType'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [ArtPerformanceType] TEXT(20);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [ArtPerformanceType] [NVARCHAR](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' PohMLO002Orhnum is an integer column on MLI002.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohMLO002Orhnum'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [PohMLO002Orhnum] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [PohMLO002Orhnum] [int]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artmachine is 10 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artmachine'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artmachine] TEXT(10);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artmachine] [NVARCHAR](10)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumsup'")
            ' lLength starts at 0. When Artnumsup has no schema row, the < 30 test below therefore
            ' passes and the ALTER is still issued.
            If rows.Length > 0 Then
                ' For example, a recorded length of 25 gives 25 < 30, so the column is rewritten
                ' to 30. A recorded 30 leaves the column alone.
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Widen-only rule: the ALTER runs when the recorded length is below 30, and a column
            ' that is already 30 or wider is never shortened.
            AlterExists = lLength < 30
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' Both forms bracket MLI001 and neither names dbo. The SQL Server form is
                    ' taken for any non-zero database type.
                    strSQL = "ALTER TABLE [MLI001] ALTER COLUMN Artnumsup TEXT(30);"
                Else
                    strSQL = "ALTER TABLE [MLI001] ALTER COLUMN Artnumsup [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsupdescex1'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' The three Artsupdescex columns are MEMO on Access and NTEXT on SQL Server.
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artsupdescex1] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artsupdescex1] [NTEXT];"
                End If
                ' Artsupdescex1 gates Artsupdescex2 and Artsupdescex3; those two are added
                ' unchecked whenever Artsupdescex1 is missing.
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artsupdescex2] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artsupdescex2] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artsupdescex3] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artsupdescex3] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcomm21'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' Artcomm21 to Artcomm30 are 50 characters each, wider than the 30-character
                    ' Artcomm6 to Artcomm10.
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm21 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm21 [NVARCHAR](50)"
                End If
                ' Artcomm21 gates Artcomm22 through Artcomm30, which are added with it unchecked.
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm22 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm22 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm23 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm23 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm24 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm24 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm25 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm25 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm26 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm26 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm27 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm27 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm28 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm28 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm29 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm29 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN Artcomm30 TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD Artcomm30 [NVARCHAR](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl1exM'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' Artdesl1exM to Artdesl3exM are long-text columns.
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdesl1exM] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdesl1exM] [NTEXT];"
                End If
                ' Artdesl1exM gates Artdesl2exM and Artdesl3exM, which are added with it
                ' unchecked.
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdesl2exM] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdesl2exM] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdesl3exM] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdesl3exM] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIImages' AND COLUMN_NAME = 'DateEntered'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' DateEntered is added to MLIImages. The Else sends the form without dbo to
                    ' every non-zero type.
                    strSQL = "ALTER TABLE MLIImages ADD COLUMN [DateEntered] DATETIME;"
                Else
                    strSQL = "ALTER TABLE MLIImages ADD [DateEntered] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The old Artdesl1M column is dropped whenever it is listed. Its contents are not
            ' copied into Artdesl1MS, which is added as a new, empty column. The DROP statement
            ' uses one form for both engines.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl1M'")
            ' The test is > 0 here, the reverse of the add steps, because the drop acts when the
            ' column is present.
            AlterExists = rows.Length > 0
            If AlterExists = True Then
                strSQL = "ALTER TABLE MLI001 DROP COLUMN [Artdesl1M]; "
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' This lookup reads the schema from before the drop, so whether Artdesl1M was just
            ' dropped has no effect on it.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl1MS'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdesl1MS] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdesl1MS] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artdesl2M is dropped in the same way, with no data carried over to Artdesl2MS.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl2M'")
            AlterExists = rows.Length > 0
            If AlterExists = True Then
                strSQL = "ALTER TABLE MLI001 DROP COLUMN [Artdesl2M]; "
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl2MS'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdesl2MS] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdesl2MS] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artdesl3M is dropped in the same way, with no data carried over to Artdesl3MS.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl3M'")
            AlterExists = rows.Length > 0
            If AlterExists = True Then
                strSQL = "ALTER TABLE MLI001 DROP COLUMN [Artdesl3M]; "
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl3MS'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [Artdesl3MS] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [Artdesl3MS] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' ArtGleHarten is added only when the schema lookup shows it missing, and sits outside
            ' the inner Try below. Any error from this statement goes to the outer Catch, which
            ' ends the upgrade at this point and returns False.
            strTable = "MLI001"
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtGleHarten'")
            If rows.Length <= 0 Then
                If g_nDatabaseType = 0 Then
                    ' strTable goes inside brackets, and the SQL Server form brackets dbo as well.
                    strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [ArtGleHarten] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [ArtGleHarten] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The five adds in this block skip the schema check. The empty Catch hides their
            ' errors, and the first statement that fails skips whichever adds follow it in the
            ' block.
            Try
                ' strTable is set to MLI001 again before each add, so each statement is built on
                ' its own.
                strTable = "MLI001"
                If g_nDatabaseType = 0 Then
                    ' ArtGleWeicher is the first of the five unchecked bit flags.
                    strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [ArtGleWeicher] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [ArtGleWeicher] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                strTable = "MLI001"
                If g_nDatabaseType = 0 Then
                    ' ArtRolHarten is attempted only if the ArtGleWeicher add did not throw.
                    strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [ArtRolHarten] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [ArtRolHarten] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                strTable = "MLI001"
                If g_nDatabaseType = 0 Then
                    ' ArtRolWeicher uses the same bit pairing as the other adds in this block.
                    strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [ArtRolWeicher] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [ArtRolWeicher] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                strTable = "MLI001"
                If g_nDatabaseType = 0 Then
                    ' ArtGleSchwarz is added with the same bit pairing as the rest of the block.
                    strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [ArtGleSchwarz] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [ArtGleSchwarz] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                strTable = "MLI001"
                If g_nDatabaseType = 0 Then
                    ' ArtGleWeiss closes the block. After it, or after the first failure, control
                    ' continues with the STK_com loop.
                    strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [ArtGleWeiss] BIT DEFAULT 0 NULL;"
                Else
                    strSQL = "ALTER TABLE [dbo].[" & strTable & "] ADD [ArtGleWeiss] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            Catch ex As Exception
            End Try
            ' Walks STK_com1 through STK_com10 and adds a Sort column to each table that lacks
            ' one.
            For ii = 1 To 10
                ' For example, ii = 7 gives the table name STK_com7, which is bracketed in both
                ' statement forms.
                strTable = "STK_com" & ii.ToString
                ' strTable is STK_com plus the counter, with a lower-case c, while other steps
                ' write STK_Com. The Select filter finds either spelling by default, because
                ' DataTable string comparison ignores case unless CaseSensitive is set.
                rows = SchemaTableT.Select("TABLE_NAME = '" & strTable & "' AND COLUMN_NAME = 'Sort'")
                AlterExists = rows.Length <= 0
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ADD COLUMN [Sort] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' The SQL Server form brackets only the table name after dbo.
                        strSQL = "ALTER TABLE dbo.[" & strTable & "] ADD [Sort] [INT]"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Next
            ' Artdesl1p is 100 characters. The Else here gives every non-zero type the SQL Server
            ' form without dbo.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdesl1p'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN Artdesl1p TEXT(100);"
                Else
                    strSQL = "ALTER TABLE [MLI001] ADD Artdesl1p [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Grpmarge on MLI007 is DOUBLE/FLOAT.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpmarge'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN Grpmarge DOUBLE;"
                Else
                    strSQL = "ALTER TABLE [MLI007] ADD Grpmarge [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Grpexcweb is a bit flag on MLI007.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpexcweb'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI007 ADD COLUMN [Grpexcweb] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI007 ADD [Grpexcweb] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Location and Produkte are added to STK_Com1 only.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'Location'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [Location] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [Location] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'Produkte'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [Produkte] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [Produkte] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MetDesc is added at 155 characters to STK_Com1 to STK_Com4. The exact-155 test
            ' further down later turns these columns into unbounded text.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetDesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [MetDesc] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [MetDesc] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetDesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ADD COLUMN [MetDesc] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ADD [MetDesc] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetDesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ADD COLUMN [MetDesc] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ADD [MetDesc] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetDesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ADD COLUMN [MetDesc] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ADD [MetDesc] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MetKeyw is added at 155 characters to each STK_Com table, which is the size the
            ' later exact-155 conversion looks for.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetKeyw'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [MetKeyw] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [MetKeyw] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetKeyw'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ADD COLUMN [MetKeyw] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ADD [MetKeyw] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetKeyw'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ADD COLUMN [MetKeyw] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ADD [MetKeyw] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetKeyw'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ADD COLUMN [MetKeyw] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ADD [MetKeyw] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Htmltext is long text on all four STK_Com tables.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'Htmltext'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [Htmltext] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [Htmltext] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'Htmltext'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ADD COLUMN [Htmltext] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ADD [Htmltext] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'Htmltext'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ADD COLUMN [Htmltext] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ADD [Htmltext] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'Htmltext'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ADD COLUMN [Htmltext] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ADD [Htmltext] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' LogoPath is also long text, on each of the four STK_Com tables.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'LogoPath'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [LogoPath] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [LogoPath] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'LogoPath'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ADD COLUMN [LogoPath] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ADD [LogoPath] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'LogoPath'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ADD COLUMN [LogoPath] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ADD [LogoPath] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'LogoPath'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ADD COLUMN [LogoPath] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ADD [LogoPath] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MetTitle is added at 60 characters here. The later length steps widen it to 70 and
            ' then to 255.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetTitle'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ADD COLUMN [MetTitle] TEXT(60);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ADD [MetTitle] [nvarchar](60)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetTitle'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ADD COLUMN [MetTitle] TEXT(60);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ADD [MetTitle] [nvarchar](60)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetTitle'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ADD COLUMN [MetTitle] TEXT(60);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ADD [MetTitle] [nvarchar](60)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetTitle'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ADD COLUMN [MetTitle] TEXT(60);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ADD [MetTitle] [nvarchar](60)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MLI007 receives the same Met columns and long-text columns as the STK_Com tables,
            ' each checked on its own.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'MetDesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [MetDesc] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [MetDesc] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'MetTitle'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [MetTitle] TEXT(60);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [MetTitle] [nvarchar](60)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'LogoPath'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [LogoPath] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [LogoPath] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Htmltext'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [Htmltext] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [Htmltext] [NTEXT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'MetKeyw'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [MetKeyw] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [MetKeyw] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MLI001 gets MetTitle, MetKeyw and MetDesc at 60, 155 and 155 characters, the sizes
            ' that the later widen and convert steps test for.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetTitle'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [MetTitle] TEXT(60);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [MetTitle] [nvarchar](60)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetKeyw'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [MetKeyw] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [MetKeyw] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetDesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [MetDesc] TEXT(155);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [MetDesc] [nvarchar](155)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' ArtRstatus is an integer column.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtRstatus'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtRstatus] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtRstatus] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artcusnum, Artnumcus, Artcusdesc, Artcusprice and Artcuscurrency form a set of five:
            ' integer, 30-character text, 100-character text, DOUBLE and 3-character text.
            ' Numbered sets 2 to 6 follow with the same types.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusnum'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusnum] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusnum] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumcus'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artnumcus] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artnumcus] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusdesc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusdesc] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusdesc] [nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusprice'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusprice] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusprice] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcuscurrency'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcuscurrency] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcuscurrency] [nvarchar](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Set 2 starts here, and each of its columns is checked on its own.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusnum2'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusnum2] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusnum2] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumcus2'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artnumcus2] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artnumcus2] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusdesc2'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusdesc2] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusdesc2] [nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusprice2'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusprice2] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusprice2] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcuscurrency2'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcuscurrency2] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcuscurrency2] [nvarchar](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Set 3 uses the same five types and widths as the unnumbered set.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusnum3'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusnum3] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusnum3] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumcus3'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artnumcus3] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artnumcus3] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusdesc3'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusdesc3] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusdesc3] [nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusprice3'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusprice3] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusprice3] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcuscurrency3'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcuscurrency3] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcuscurrency3] [nvarchar](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Set 4 uses the same five types and widths.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusnum4'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusnum4] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusnum4] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumcus4'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artnumcus4] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artnumcus4] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusdesc4'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusdesc4] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusdesc4] [nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusprice4'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusprice4] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusprice4] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcuscurrency4'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcuscurrency4] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcuscurrency4] [nvarchar](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Set 5 uses the same five types and widths.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusnum5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusnum5] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusnum5] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumcus5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artnumcus5] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artnumcus5] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusdesc5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusdesc5] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusdesc5] [nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusprice5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusprice5] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusprice5] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcuscurrency5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcuscurrency5] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcuscurrency5] [nvarchar](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Set 6 is the last of the numbered sets.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusnum6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusnum6] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusnum6] [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumcus6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artnumcus6] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artnumcus6] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusdesc6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusdesc6] TEXT(100);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusdesc6] [nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcusprice6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcusprice6] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcusprice6] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcuscurrency6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artcuscurrency6] TEXT(3);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artcuscurrency6] [nvarchar](3)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artrepnum is 30 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artrepnum'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artrepnum] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artrepnum] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' PohSDate5, PohSDate6, PohSuser5 and PohSuser6 are each checked on their own, unlike
            ' dates and users 1 to 4, which are added under the PohSproject check.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSDate5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI002] ADD COLUMN [PohSDate5] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI002] ADD [PohSDate5] [DATETIME]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSDate6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI002] ADD COLUMN [PohSDate6] DATETIME;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI002] ADD [PohSDate6] [DATETIME]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSuser5'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI002] ADD COLUMN [PohSuser5] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI002] ADD [PohSuser5] [nvarchar](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSuser6'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI002] ADD COLUMN [PohSuser6] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI002] ADD [PohSuser6] [nvarchar](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artmaterial is 20 characters and Artmaterialnum is 30. The surface and weight
            ' columns after them are DOUBLE/FLOAT.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artmaterial'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artmaterial] TEXT(20);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artmaterial] [nvarchar](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artmaterialnum'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artmaterialnum] TEXT(30);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artmaterialnum] [nvarchar](30)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artmaterialsurface'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artmaterialsurface] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artmaterialsurface] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artmaterialweight'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artmaterialweight] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artmaterialweight] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Grpdeltime on MLI007 is DOUBLE/FLOAT.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpdeltime'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [Grpdeltime] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [Grpdeltime] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' GrpNotice and ArtNotice are long-text columns, on MLI007 and MLI001.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'GrpNotice'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ADD COLUMN [GrpNotice] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ADD [GrpNotice] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtNotice'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtNotice] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtNotice] [NTEXT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Five bit flags on MLI001 are checked one after another here, each independently.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtSiroop'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtSiroop] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtSiroop] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artwebsales'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artwebsales] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artwebsales] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtSynchReady'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtSynchReady] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtSynchReady] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtGshop'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtGshop] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtGshop] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artqslevel is 30 characters and uses Else, so every non-zero type gets the SQL
            ' Server form.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artqslevel'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN Artqslevel TEXT(30);"
                Else
                    strSQL = "ALTER TABLE [MLI001] ADD Artqslevel [nvarchar](30);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Artqspercent is DOUBLE/FLOAT, and the four Artqs flags after it are bits.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artqspercent'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artqspercent] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artqspercent] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artqsrom'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artqsrom] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artqsrom] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artqsobe'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artqsobe] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artqsobe] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artqsker'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artqsker] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artqsker] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artqshar'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ADD COLUMN [Artqshar] BIT DEFAULT 0 NULL;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ADD [Artqshar] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohcommission'")
            If rows.Length > 0 Then
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Widens Pohcommission to 200 characters. If Pohcommission has no schema row, lLength
            ' still holds the Artnumsup length read earlier, and that value decides.
            AlterExists = lLength < 200
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' The widening to 200 uses one ALTER COLUMN form per engine, with brackets
                    ' around MLI002 and no dbo.
                    strSQL = "ALTER TABLE [MLI002] ALTER COLUMN Pohcommission TEXT(200);"
                Else
                    strSQL = "ALTER TABLE [MLI002] ALTER COLUMN Pohcommission [nvarchar](200);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohSuppOrdnum'")
            If rows.Length > 0 Then
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Widens PohSuppOrdnum to 40 characters, with the same carry-over of lLength when the
            ' row is missing.
            AlterExists = lLength < 40
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI002] ALTER COLUMN PohSuppOrdnum TEXT(40);"
                Else
                    strSQL = "ALTER TABLE [MLI002] ALTER COLUMN PohSuppOrdnum [nvarchar](40);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The next eleven steps extend MLIArbeitsplanDetails with nine DOUBLE/FLOAT columns,
            ' one integer column and one 50-character text column, each checked on its own.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'sageverlust'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [sageverlust] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [sageverlust] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'IO_B'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [IO_B] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [IO_B] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'IO_A'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [IO_A] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [IO_A] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'Total_B'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [Total_B] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [Total_B] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'EO_B'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [EO_B] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [EO_B] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'EO_A'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [EO_A] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [EO_A] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'Total_A'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [Total_A] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [Total_A] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'MatNormID'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [MatNormID] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [MatNormID] [INT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'MatDensity'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [MatDensity] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [MatDensity] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'BelongsToQuality'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [BelongsToQuality] TEXT(50);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [BelongsToQuality] [nvarchar](50)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'berechnet_mit'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLIArbeitsplanDetails] ADD COLUMN [berechnet_mit] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLIArbeitsplanDetails] ADD [berechnet_mit] [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            'Change fields for MDM 2021 - 06
            If bDorritec1 Then
                ' Only tables already listed in SchemaTableT are extended. A missing MDM_MATERIALS
                ' is not created here, and all of its column steps are skipped.
                If SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS'").Length > 0 Then
                    ' This MDM part runs only when bDorritec1 is True. When it is False, control
                    ' goes straight to the PodordPos step.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'DateEntered'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            ' The names are joined from literals, so the statement text is the
                            ' same as writing them directly, with MDM_MATERIALS and DateEntered in
                            ' brackets.
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "DateEntered" & "] DATETIME;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "DateEntered" & "] " & "DATETIME" & ";"
                        End If
                        ' MDM statements go through BLLDFMDM with 3 as the first argument, but
                        ' whether each column exists is still read from SchemaTableT, like every
                        ' other step.
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    ' DateUpdated pairs with DateEntered, and both are DATETIME on each engine.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'DateUpdated'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "DateUpdated" & "] DATETIME;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "DateUpdated" & "] " & "DATETIME" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    ' UpdatedBy and EnteredBy are each 20 characters.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'UpdatedBy'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "UpdatedBy" & "] TEXT(20);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "UpdatedBy" & "] " & "[nvarchar](20)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'EnteredBy'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "EnteredBy" & "] TEXT(20);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "EnteredBy" & "] " & "[nvarchar](20)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatType'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            ' SHORT on Access pairs with SMALLINT on SQL Server; MatType is the
                            ' only 16-bit column this method adds.
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatType" & "] SHORT;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatType" & "] " & "[SMALLINT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    ' MatWeld and MatStandard are bit flags with the usual defaults.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatWeld'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatWeld" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatWeld" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatStandard'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatStandard" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatStandard" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    ' From MatEModL through MatBSEb, every column is DOUBLE on Access and FLOAT on
                    ' SQL Server, and each is checked on its own.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatEModL'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatEModL" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatEModL" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatEModT'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatEModT" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatEModT" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatQPoission'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatQPoission" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatQPoission" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatGXYEb'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatGXYEb" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatGXYEb" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatGXZEb'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatGXZEb" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatGXZEb" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatGYZEb'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatGYZEb" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatGYZEb" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatBruch'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatBruch" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatBruch" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatDeh'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatDeh" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatDeh" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatWarm'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatWarm" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatWarm" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatLine'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatLine" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatLine" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatElek'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatElek" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatElek" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatZDWech'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatZDWech" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatZDWech" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatZDSch'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatZDSch" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatZDSch" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatSelf'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatSelf" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatSelf" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatWellf'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatWellf" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatWellf" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatTwech'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatTwech" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatTwech" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatTwellf'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatTwellf" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatTwellf" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatTRML'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatTRML" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatTRML" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatTRMT'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatTRMT" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatTRMT" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatDL'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatDL" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatDL" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatDT'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatDT" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatDT" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatLWL'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatLWL" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatLWL" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatLWT'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatLWT" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatLWT" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatZL'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatZL" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatZL" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatZT'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatZT" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatZT" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatDrL'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatDrL" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatDrL" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatDrT'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatDrT" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatDrT" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'MatBSEb'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "MatBSEb" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "MatBSEb" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    ' The next eight columns are bit flags, so existing SQL Server rows receive 0
                    ' for each.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matsheetmetal'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matsheetmetal" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matsheetmetal" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matplate'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matplate" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matplate" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matbar'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matbar" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matbar" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Mattube'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Mattube" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Mattube" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matgoodnit'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matgoodnit" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matgoodnit" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matpoormac'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matpoormac" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matpoormac" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Mathightemp'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Mathightemp" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Mathightemp" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matseawat'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matseawat" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matseawat" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    ' Matisocom and Matortcom are long-text columns, MEMO on Access and NTEXT on
                    ' SQL Server.
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matisocom'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matisocom" & "] MEMO;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matisocom" & "] [NTEXT];"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = 'Matortcom'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & "Matortcom" & "] MEMO;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & "Matortcom" & "] [NTEXT];"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    Koppel = ""

                    ' For each supplier index ii from 1 to 6, this loop adds up to 57 columns: 5
                    ' single columns, 15 Matsupdurchkg, 5 Matsupplat, 3 plus 3 Matsupdurchkosten,
                    ' 1 Matsupplatkosten, 3 Matsupbismesser, 2 Matsupvonmesser and 20 Matsupkg.
                    ' That is 342 columns across all six.
                    For ii = 1 To 6
                        Koppel = "Matsupnum" & ii.ToString
                        ' Each generated name is looked up on its own, so a supplier set that was
                        ' partly added before gains only its missing columns.
                        rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                        AlterExists = rows.Length <= 0
                        If AlterExists = True Then
                            If g_nDatabaseType = 0 Then
                                strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] LONG;"
                            ElseIf g_nDatabaseType = 1 Then
                                strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] " & "[INT]" & ";"
                            End If
                            BLLDFMDM.ExecuteSQL(3, strSQL)
                        End If
                        ' Matsupdescrund and Matsupdescplat are 250-character text, and the two
                        ' Matsuprust columns after them are DOUBLE/FLOAT.
                        Koppel = "Matsupdescrund" & ii.ToString
                        rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                        AlterExists = rows.Length <= 0
                        If AlterExists = True Then
                            If g_nDatabaseType = 0 Then
                                strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] TEXT(250);"
                            ElseIf g_nDatabaseType = 1 Then
                                strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] " & "[nvarchar](250)" & ";"
                            End If
                            BLLDFMDM.ExecuteSQL(3, strSQL)
                        End If
                        Koppel = "Matsupdescplat" & ii.ToString
                        rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                        AlterExists = rows.Length <= 0
                        If AlterExists = True Then
                            If g_nDatabaseType = 0 Then
                                strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] TEXT(250);"
                            ElseIf g_nDatabaseType = 1 Then
                                strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] " & "[nvarchar](250)" & ";"
                            End If
                            BLLDFMDM.ExecuteSQL(3, strSQL)
                        End If
                        Koppel = "Matsuprustrund" & ii.ToString
                        rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                        AlterExists = rows.Length <= 0
                        If AlterExists = True Then
                            If g_nDatabaseType = 0 Then
                                strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                            ElseIf g_nDatabaseType = 1 Then
                                strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] " & "[FLOAT]" & ";"
                            End If
                            BLLDFMDM.ExecuteSQL(3, strSQL)
                        End If
                        Koppel = "Matsuprustplat" & ii.ToString
                        rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                        AlterExists = rows.Length <= 0
                        If AlterExists = True Then
                            If g_nDatabaseType = 0 Then
                                strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                            ElseIf g_nDatabaseType = 1 Then
                                strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] " & "[FLOAT]" & ";"
                            End If
                            BLLDFMDM.ExecuteSQL(3, strSQL)
                        End If
                        'Dicke Material
                        For jj = 1 To 5
                            ' The name is Matsupdurchkg, then ii, then _1_, then jj; ii = 2 with
                            ' jj = 4 gives Matsupdurchkg2_1_4.
                            Koppel = "Matsupdurchkg" & ii.ToString & "_" & "1_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        'Platte
                        For jj = 1 To 5
                            ' Same pattern with _2_ in the middle; ii = 1 with jj = 5 gives
                            ' Matsupdurchkg1_2_5.
                            Koppel = "Matsupdurchkg" & ii.ToString & "_" & "2_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        For jj = 1 To 5
                            ' Same pattern with _3_ in the middle; ii = 6 with jj = 1 gives
                            ' Matsupdurchkg6_3_1.
                            Koppel = "Matsupdurchkg" & ii.ToString & "_" & "3_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        For jj = 1 To 5
                            ' ii = 3 with jj = 5 gives Matsupplat3_5.
                            Koppel = "Matsupplat" & ii.ToString & "_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        For jj = 1 To 3
                            ' ii = 1 yields Matsupdurchkosten1_1, Matsupdurchkosten1_2 and
                            ' Matsupdurchkosten1_3.
                            Koppel = "Matsupdurchkosten" & ii.ToString & "_" & (jj).ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        For jj = 1 To 3
                            ' jj is appended twice, so only matching pairs are created. ii = 1
                            ' gives Matsupdurchkosten1_1_1, Matsupdurchkosten1_2_2 and
                            ' Matsupdurchkosten1_3_3, and never Matsupdurchkosten1_1_2.
                            Koppel = "Matsupdurchkosten" & ii.ToString & "_" & (jj).ToString & "_" & (jj).ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        ' There is one Matsupplatkosten column per supplier index, typed
                        ' DOUBLE/FLOAT.
                        Koppel = "Matsupplatkosten" & ii.ToString
                        rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                        AlterExists = rows.Length <= 0
                        If AlterExists = True Then
                            If g_nDatabaseType = 0 Then
                                strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                            ElseIf g_nDatabaseType = 1 Then
                                strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                            End If
                            BLLDFMDM.ExecuteSQL(3, strSQL)
                        End If
                        For jj = 1 To 3
                            ' Three columns per ii; ii = 4 ends with Matsupbismesser4_3.
                            Koppel = "Matsupbismesser" & ii.ToString & "_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        For jj = 1 To 2
                            ' Two columns per ii; ii = 4 gives Matsupvonmesser4_1 and
                            ' Matsupvonmesser4_2.
                            Koppel = "Matsupvonmesser" & ii.ToString & "_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                        'Elektroden
                        For jj = 1 To 20
                            ' ii = 6 with jj = 20 gives Matsupkg6_20, the last of the 120 Matsupkg
                            ' columns.
                            Koppel = "Matsupkg" & ii.ToString & "_" & jj.ToString
                            rows = SchemaTableT.Select("TABLE_NAME = 'MDM_MATERIALS' AND COLUMN_NAME = '" & Koppel & "'")
                            AlterExists = rows.Length <= 0
                            If AlterExists = True Then
                                If g_nDatabaseType = 0 Then
                                    strSQL = "ALTER TABLE [" & "MDM_MATERIALS" & "] ADD COLUMN [" & Koppel & "] DOUBLE;"
                                ElseIf g_nDatabaseType = 1 Then
                                    strSQL = "ALTER TABLE dbo.[" & "MDM_MATERIALS" & "] ADD [" & Koppel & "] [FLOAT]" & ";"
                                End If
                                BLLDFMDM.ExecuteSQL(3, strSQL)
                            End If
                        Next
                    Next
                End If
                ' Same rule as MDM_MATERIALS: CAM_MACHINE is extended only when the table is
                ' already listed.
                If SchemaTableT.Select("TABLE_NAME = 'CAM_MACHINE'").Length > 0 Then
                    ' MachAmount is the only column this method adds to CAM_MACHINE.
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_MACHINE' AND COLUMN_NAME = 'MachAmount'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_MACHINE" & "] ADD COLUMN [" & "MachAmount" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_MACHINE" & "] ADD [" & "MachAmount" & "] " & "[FLOAT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                End If
                ' CAM_OPERATION is likewise extended only when it is listed; a missing table is
                ' not created.
                If SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION'").Length > 0 Then
                    ' CAM_OPERATION gains an integer Supnum and a 30-character Artnum first, then
                    ' text, DOUBLE, integer and bit columns, each checked on its own.
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'Supnum'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "Supnum" & "] LONG;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "Supnum" & "] " & "[INT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'Artnum'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "Artnum" & "] TEXT(30);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "Artnum" & "] " & "[NVARCHAR](30)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpDevPlace'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            ' OpDevPlace is 100 characters and OpDevTime is 20.
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpDevPlace" & "] TEXT(100);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpDevPlace" & "] " & "[NVARCHAR](100)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpDevTime'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpDevTime" & "] TEXT(20);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpDevTime" & "] " & "[NVARCHAR](20)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpProg'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpProg" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            ' The SQL Server type is written in lower case as [float], and SQL
                            ' Server accepts type names in either case.
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpProg" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpEinrich'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpEinrich" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpEinrich" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpLauf'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpLauf" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpLauf" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpTotal'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpTotal" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpTotal" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    ' The Stamm and Man columns come in pairs by name. Each is DOUBLE/FLOAT and
                    ' checked on its own.
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpIniStamm'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpIniStamm" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpIniStamm" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpIniMan'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpIniMan" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpIniMan" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpEinrichStamm'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpEinrichStamm" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpEinrichStamm" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpEinrichMan'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpEinrichMan" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpEinrichMan" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpStuckStamm'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpStuckStamm" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpStuckStamm" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpStuckMan'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpStuckMan" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpStuckMan" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpTranStamm'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpTranStamm" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpTranStamm" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpTranMan'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpTranMan" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpTranMan" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpPrice'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpPrice" & "] DOUBLE;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpPrice" & "] " & "[float]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    ' OpBarcode and OpChecked are 100-character text.
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpBarcode'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpBarcode" & "] TEXT(100);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpBarcode" & "] " & "[NVARCHAR](100)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpChecked'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpChecked" & "] TEXT(100);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpChecked" & "] " & "[NVARCHAR](100)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpWorkPlan'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            ' OpWorkPlan and MDMCard are integer columns.
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpWorkPlan" & "] LONG;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpWorkPlan" & "] " & "[INT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'MDMCard'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "MDMCard" & "] LONG;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "MDMCard" & "] " & "[INT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpDel'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            ' OpDel is 20 characters, and OpPONum after it is an integer.
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpDel" & "] TEXT(20);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpDel" & "] " & "[NVARCHAR](20)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpPONum'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpPONum" & "] LONG;"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpPONum" & "] " & "[INT]" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpClosed'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            ' OpClosed is a bit flag and OpUser is 100-character text.
                            ' MLIOperationList gets the same three columns later through BLLDF.
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpClosed" & "] " & "BIT DEFAULT 0 NULL" & ";"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpClosed" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If

                    rows = SchemaTableT.Select("TABLE_NAME = 'CAM_OPERATION' AND COLUMN_NAME = 'OpUser'")
                    AlterExists = rows.Length <= 0
                    If AlterExists = True Then
                        If g_nDatabaseType = 0 Then
                            strSQL = "ALTER TABLE [" & "CAM_OPERATION" & "] ADD COLUMN [" & "OpUser" & "] TEXT(100);"
                        ElseIf g_nDatabaseType = 1 Then
                            strSQL = "ALTER TABLE dbo.[" & "CAM_OPERATION" & "] ADD [" & "OpUser" & "] " & "[NVARCHAR](100)" & ";"
                        End If
                        BLLDFMDM.ExecuteSQL(3, strSQL)
                    End If
                End If
            End If
            'Issue #3 15919
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodordPos'")

            If rows.Length > 0 Then
                lType = rows(0)("DATA_TYPE")
            End If
            ' PodordPos is re-typed as 150-character text unless DATA_TYPE reads exactly 130. When
            ' the column has no schema row, lType still holds the value from the last lookup that
            ' found one.
            AlterExists = lType <> 130
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' ALTER COLUMN rewrites PodordPos as 150-character text on either engine. The
                    ' double space after the table name does not change the statement.
                    strSQL = "ALTER TABLE [" & "MLI003" & "]  ALTER COLUMN PodordPos TEXT(150);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI003" & "]  ALTER COLUMN PodordPos " & "[NVARCHAR](150)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' When Podordnum has no row, lType keeps the PodordPos value just read.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podordnum'")

            If rows.Length > 0 Then
                lType = rows(0)("DATA_TYPE")
            End If
            ' Same rule as PodordPos, applied to Podordnum.
            AlterExists = lType <> 130
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI003" & "]  ALTER COLUMN Podordnum TEXT(150);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI003" & "]  ALTER COLUMN Podordnum " & "[NVARCHAR](150)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MLIOperationList's column is OpWorkplan with a lower-case p, unlike OpWorkPlan on
            ' CAM_OPERATION. By default the Select filter matches either case.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'OpWorkplan'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "OpWorkplan" & "] LONG;"
                Else
                    ' The Else form has no dbo and applies to every non-zero type.
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD [" & "OpWorkplan" & "] " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Another index lookup on SchemaTable. The index named PrimaryKey on MLIOperationList
            ' is dropped whenever it is listed, and the same DROP INDEX ... ON statement is sent
            ' to both engines.
            AlterExists = SchemaTable.Select("TABLE_NAME = 'MLIOperationList' AND INDEX_NAME = 'PrimaryKey'").Length > 0

            If AlterExists = True Then
                strSQL = "DROP INDEX " & "PrimaryKey" & " ON [" & "MLIOperationList" & "]"
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Pohacctexpense on MLI002 and Podacctexpense on MLI003 are both 10 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohacctexpense'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI002" & "] ADD COLUMN [" & "Pohacctexpense" & "] TEXT(10);"
                Else
                    strSQL = "ALTER TABLE [" & "MLI002" & "] ADD [" & "Pohacctexpense" & "] " & "[NVARCHAR](10)" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohusestockaccount'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    ' Pohusestockaccount is a bit flag, and the Else branch gives its NOT NULL
                    ' DEFAULT 0 form to every non-zero type.
                    strSQL = "ALTER TABLE [" & "MLI002" & "] ADD COLUMN [" & "Pohusestockaccount" & "] " & "BIT DEFAULT 0 NULL" & ";"
                Else
                    strSQL = "ALTER TABLE [" & "MLI002" & "] ADD [" & "Pohusestockaccount" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podacctexpense'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI003" & "] ADD COLUMN [" & "Podacctexpense" & "] TEXT(10);"
                Else
                    strSQL = "ALTER TABLE [" & "MLI003" & "] ADD [" & "Podacctexpense" & "] " & "[NVARCHAR](10)" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Issue #1073 Store disable  19.12.2015
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'eDisabled'")
            ' Only STK_Com1 to STK_Com3 get eDisabled here.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com1" & "] ADD COLUMN [" & "eDisabled" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com1" & "] ADD [" & "eDisabled" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'eDisabled'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com2" & "] ADD COLUMN [" & "eDisabled" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com2" & "] ADD [" & "eDisabled" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'eDisabled'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com3" & "] ADD COLUMN [" & "eDisabled" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com3" & "] ADD [" & "eDisabled" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' End of Issue 1073

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetTitle'")
            ' If MetTitle has no row here, lType still holds the DATA_TYPE read for Podordnum, and
            ' that value decides the < 70 test.
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' MetTitle is created at 60 characters. This step widens it to 70, and a later step
            ' widens it to 255. If the lookup still reads 60 at the later step, both run: 60 to
            ' 70, then 70 to 255.
            AlterExists = lType < 70
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI001] ALTER COLUMN [MetTitle] TEXT(70);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI001] ALTER COLUMN [MetTitle] [nvarchar](70)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' MLI007 MetTitle is widened to 70 only. The 255 steps further down cover MLI001 and
            ' STK_Com1 to STK_Com4.
            AlterExists = lType < 70
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [MLI007] ALTER COLUMN [MetTitle] TEXT(70);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[MLI007] ALTER COLUMN [MetTitle] [nvarchar](70)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Each STK_Com table reads its own MetTitle length into lType before the < 70 test. A
            ' missing row leaves the previous table's length in place.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 70
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ALTER COLUMN [MetTitle] TEXT(70);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ALTER COLUMN [MetTitle] [nvarchar](70)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 70
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ALTER COLUMN [MetTitle] TEXT(70);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ALTER COLUMN [MetTitle] [nvarchar](70)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 70
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ALTER COLUMN [MetTitle] TEXT(70);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ALTER COLUMN [MetTitle] [nvarchar](70)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 70
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ALTER COLUMN [MetTitle] TEXT(70);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ALTER COLUMN [MetTitle] [nvarchar](70)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Issue #977 NavMenu  07.10.2015
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'exNavMenu'")
            ' Only STK_Com1 to STK_Com3 get exNavMenu here.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com1" & "] ADD COLUMN [" & "exNavMenu" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com1" & "] ADD [" & "exNavMenu" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'exNavMenu'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com2" & "] ADD COLUMN [" & "exNavMenu" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com2" & "] ADD [" & "exNavMenu" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'exNavMenu'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com3" & "] ADD COLUMN [" & "exNavMenu" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com3" & "] ADD [" & "exNavMenu" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' End of Issue 977

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podworkplannum'")
            AlterExists = rows.Length <= 0

            ' Podworkplannum on MLI003 is an integer column, and the Else gives the SQL Server
            ' form without dbo.
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI003" & "] ADD COLUMN [" & "Podworkplannum" & "] LONG;"
                Else
                    strSQL = "ALTER TABLE [" & "MLI003" & "] ADD [" & "Podworkplannum" & "] " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' stang_a to stang_d are DOUBLE/FLOAT, and stang_prof is 20-character text.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'stang_a'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "stang_a" & "] " & "DOUBLE" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "stang_a" & "] " & "[FLOAT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'stang_b'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "stang_b" & "] " & "DOUBLE" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "stang_b" & "] " & "[FLOAT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'stang_c'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "stang_c" & "] " & "DOUBLE" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "stang_c" & "] " & "[FLOAT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'stang_d'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "stang_d" & "] " & "DOUBLE" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "stang_d" & "] " & "[FLOAT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'stang_prof'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "stang_prof" & "] " & "TEXT(20)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "stang_prof" & "] " & "[nvarchar](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' blech is a bit flag on MLIArbeitsplanDetails.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'blech'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "blech" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "blech" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'rohmatordnr'")

            ' rohmatordnr and MDMCard are integer columns added with the Else form.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "rohmatordnr" & "] LONG;"
                Else
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD [" & "rohmatordnr" & "] " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'MDMCard'")

            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "MDMCard" & "] LONG;"
                Else
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD [" & "MDMCard" & "] " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MDMOpID on MLIOperationList is an integer column.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'MDMOpID'")

            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "MDMOpID" & "] LONG;"
                Else
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD [" & "MDMOpID" & "] " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' OpRemark is 255 characters and OpDel is 20.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'OpRemark'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "OpRemark" & "] " & "TEXT(255)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIOperationList" & "] ADD [" & "OpRemark" & "] " & "[nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'OpDel'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "OpDel" & "] TEXT(20);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIOperationList" & "] ADD [" & "OpDel" & "] " & "[nvarchar](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Adds EORange1 to EORange11, each checked separately; ii = 11 gives EORange11.
            For ii = 1 To 11
                ' For ii = 3 the name is EORange3, and both the filter and the statement use it.
                strColumn = "EORange" & ii.ToString
                rows = SchemaTableT.Select("TABLE_NAME = 'MLIExterneOperationen' AND COLUMN_NAME = '" & strColumn & "'")
                AlterExists = rows.Length <= 0
                If AlterExists = True Then

                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & "MLIExterneOperationen" & "] ADD COLUMN [" & strColumn & "] DOUBLE;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[" & "MLIExterneOperationen" & "] ADD [" & strColumn & "] " & "[FLOAT]" & ";"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Next

            ' EODescText is 255 characters, and bTextChange is a bit flag.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIExterneOperationen' AND COLUMN_NAME = 'EODescText'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIExterneOperationen" & "] ADD COLUMN [" & "EODescText" & "] " & "TEXT(255)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIExterneOperationen" & "] ADD [" & "EODescText" & "] " & "[nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIExterneOperationen' AND COLUMN_NAME = 'bTextChange'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIExterneOperationen" & "] ADD COLUMN [" & "bTextChange" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIExterneOperationen" & "] ADD [" & "bTextChange" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' CatSale and CatOutlet are added to STK_Com1 only.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'CatSale'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com1" & "] ADD COLUMN [" & "CatSale" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com1" & "] ADD [" & "CatSale" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'CatOutlet'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com1" & "] ADD COLUMN [" & "CatOutlet" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com1" & "] ADD [" & "CatOutlet" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' calcdiam on MLIArbeitsplanDetails is DOUBLE/FLOAT.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'calcdiam'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "calcdiam" & "] " & "DOUBLE" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "calcdiam" & "] " & "[FLOAT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' OpPONum, OpClosed and OpUser on MLIOperationList mirror the CAM_OPERATION columns of
            ' the same names. They run whether or not bDorritec1 is set, and they go through
            ' BLLDF.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'OpPONum'")

            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "OpPONum" & "] LONG;"
                Else
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD [" & "OpPONum" & "] " & "[INT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'OpClosed'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "OpClosed" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIOperationList" & "] ADD [" & "OpClosed" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIOperationList' AND COLUMN_NAME = 'OpUser'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIOperationList" & "] ADD COLUMN [" & "OpUser" & "] " & "TEXT(100)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIOperationList" & "] ADD [" & "OpUser" & "] " & "[nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' lType is reloaded from the MLI001 MetTitle row before this second widening.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' This is the second MetTitle widening; columns already at 255 or more are left as
            ' they are.
            AlterExists = lType < 255
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ALTER COLUMN [" & "MetTitle" & "] TEXT(255);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ALTER COLUMN [" & "MetTitle" & "] [nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' STK_Com1 to STK_Com4 each reload lType from their own MetTitle row.
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 255
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com1] ALTER COLUMN [MetTitle] TEXT(255);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com1] ALTER COLUMN [MetTitle] [nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 255
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com2] ALTER COLUMN [MetTitle] TEXT(255);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com2] ALTER COLUMN [MetTitle] [nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetTitle'")

            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 255
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com3] ALTER COLUMN [MetTitle] TEXT(255);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com3] ALTER COLUMN [MetTitle] [nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetTitle'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType < 255
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [STK_Com4] ALTER COLUMN [MetTitle] TEXT(255);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[STK_Com4] ALTER COLUMN [MetTitle] [nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            'Issue 981
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetKeyw'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' The second = is a comparison, so AlterExists is True only for a length of exactly
            ' 155, the size this method gives MetKeyw when it adds the column. Any other length,
            ' shorter or longer, is left as it is.
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ALTER COLUMN [" & "MetKeyw" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    ' Access gets Memo and SQL Server gets nvarchar(MAX); either one removes the
                    ' 155-character limit.
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ALTER COLUMN [" & "MetKeyw" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetKeyw'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com1" & "] ALTER COLUMN [" & "MetKeyw" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com1" & "] ALTER COLUMN [" & "MetKeyw" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetKeyw'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com2" & "] ALTER COLUMN [" & "MetKeyw" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com2" & "] ALTER COLUMN [" & "MetKeyw" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetKeyw'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com3" & "] ALTER COLUMN [" & "MetKeyw" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com3" & "] ALTER COLUMN [" & "MetKeyw" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetKeyw'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com4" & "] ALTER COLUMN [" & "MetKeyw" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com4" & "] ALTER COLUMN [" & "MetKeyw" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'MetDesc'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' MLI001.MetDesc goes from exactly 155 to 255 characters on both engines. The STK_Com
            ' tables below become Memo or nvarchar(MAX) instead.
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ALTER COLUMN [" & "MetDesc" & "] TEXT(255);"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ALTER COLUMN [" & "MetDesc" & "] [nvarchar](255)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com1' AND COLUMN_NAME = 'MetDesc'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Same exact-155 rule as MetKeyw. STK_Com1 to STK_Com4 MetDesc become unbounded text.
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com1" & "] ALTER COLUMN [" & "MetDesc" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com1" & "] ALTER COLUMN [" & "MetDesc" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com2' AND COLUMN_NAME = 'MetDesc'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com2" & "] ALTER COLUMN [" & "MetDesc" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com2" & "] ALTER COLUMN [" & "MetDesc" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com3' AND COLUMN_NAME = 'MetDesc'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com3" & "] ALTER COLUMN [" & "MetDesc" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com3" & "] ALTER COLUMN [" & "MetDesc" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com4' AND COLUMN_NAME = 'MetDesc'")
            If rows.Length > 0 Then
                lType = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lType = 155
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com4" & "] ALTER COLUMN [" & "MetDesc" & "] Memo;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com4" & "] ALTER COLUMN [" & "MetDesc" & "] " & "[nvarchar](MAX)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' End of Issue 981

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artlockfc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & "Artlockfc" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [" & "Artlockfc" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artlockpp'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & "Artlockpp" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [" & "Artlockpp" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIPurchPrice' AND COLUMN_NAME = 'Artlockfc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [" & "Artlockfc" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [" & "Artlockfc" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIPurchPrice' AND COLUMN_NAME = 'Artlockpp'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIPurchPrice ADD COLUMN [" & "Artlockpp" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIPurchPrice ADD [" & "Artlockpp" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            'Issue #1072 Artikel 119 change 09.12.2015
            For ii = 1 To 9
                ' The expression "Artcomm3" & ii builds Artcomm31 through Artcomm39; ii = 4 gives
                ' Artcomm34.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artcomm3" & ii & "' ")
                AlterExists = rows.Length <= 0
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        ' ii is appended directly, so for ii = 9 the Access text reads ADD COLUMN
                        ' [Artcomm39] TEXT(50);.
                        strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "Artcomm3" & ii & "] " & "TEXT(50)" & ";"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [Artcomm3" & ii & "] [NVARCHAR](50);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Next

            ' End of Issue 1072

            ' Issue 853 Set Article Max artikel.  117 change 01.09.2015
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsetmax'")
            ' Artsetmax is a bit flag and Artsetmaxqty is a DOUBLE/FLOAT column.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "Artsetmax" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "Artsetmax" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artsetmaxqty'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "Artsetmaxqty" & "] " & "DOUBLE" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "Artsetmaxqty" & "] " & "[float]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' End of Issue 853

            ' Issue #107
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'DateMDM'")
            ' DateMDM and DatePreis are dates, and the Else gives every non-zero type the SQL
            ' Server form without dbo.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD COLUMN [" & "DateMDM" & "] " & "DATETIME" & ";"
                Else
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD [" & "DateMDM" & "] " & "[datetime]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'DatePreis'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD COLUMN [" & "DatePreis" & "] " & "DATETIME" & ";"
                Else
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD [" & "DatePreis" & "] " & "[datetime]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' MDM_by and Preis_by are 100-character text.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'MDM_by'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "MDM_by" & "] " & "TEXT(100)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "MDM_by" & "] " & "[nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'Preis_by'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "Preis_by" & "] " & "TEXT(100)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "Preis_by" & "] " & "[nvarchar](100)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Issue #1098 Galaxus Gruppe and Artikel 118  __ 01.2016
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtGalaxus'")
            ' A bit flag is added to MLI001 when the lookup above finds no row.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "ArtGalaxus" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "ArtGalaxus" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Four bit flags on MLI007 follow, each checked on its own.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'GrpGalaxus'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI007" & "] ADD COLUMN [" & "GrpGalaxus" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI007" & "] ADD [" & "GrpGalaxus" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'GrpSiroop'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI007" & "] ADD COLUMN [" & "GrpSiroop" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI007" & "] ADD [" & "GrpSiroop" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'GrpSalesGalaxus'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI007" & "] ADD COLUMN [" & "GrpSalesGalaxus" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI007" & "] ADD [" & "GrpSalesGalaxus" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'GrpSalesSiroop'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI007" & "] ADD COLUMN [" & "GrpSalesSiroop" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI007" & "] ADD [" & "GrpSalesSiroop" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Grpmaxdisc is DOUBLE/FLOAT, with the Else form for non-zero types.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI007' AND COLUMN_NAME = 'Grpmaxdisc'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI007" & "] ADD COLUMN Grpmaxdisc DOUBLE;"
                Else
                    strSQL = "ALTER TABLE [" & "MLI007" & "] ADD Grpmaxdisc [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' End of Issue #1098

            'Issue 116
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'offer'")
            ' offer is a bit flag on MLIArbeitsplanDetails.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD COLUMN [" & "offer" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIArbeitsplanDetails ADD [" & "offer" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Issue 1043
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'date_JD'")
            ' date_JD is a date column, and the Else gives it the SQL Server form.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD COLUMN [" & "date_JD" & "] " & "DATETIME" & ";"
                Else
                    strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD [" & "date_JD" & "] " & "[datetime]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Two more MLI001 bit flags follow, each checked on its own.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtGalaxusSales'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "ArtGalaxusSales" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "ArtGalaxusSales" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtSiroopSales'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "ArtSiroopSales" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "ArtSiroopSales" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' PohnumPOOld on MLI002 is an integer column.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'PohnumPOOld'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [" & "PohnumPOOld" & "] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI002 ADD [" & "PohnumPOOld" & "]" & " [INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' 100 Issue 1148 Precheck
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artminpocheck'")
            ' Artminpocheck and Artminordcheck are bit flags, and Artminordorder after them is
            ' DOUBLE/FLOAT.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "Artminpocheck" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "Artminpocheck" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' 101 Issue 1148 Precheck
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artminordcheck'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "Artminordcheck" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "Artminordcheck" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artminordorder'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN Artminordorder DOUBLE;"
                Else
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD Artminordorder [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' 102 change
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artnumsup'")
            If rows.Length > 0 Then
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' Second widening of Artnumsup, this time to 100. A column recorded at 20 passes both
            ' this test and the earlier < 30 test, so it goes 20 to 30 and then 30 to 100. One
            ' recorded at 50 only gets this step.
            AlterExists = lLength < 100
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ALTER COLUMN Artnumsup TEXT(100);"
                Else
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ALTER COLUMN Artnumsup [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podartnumsup'")
            If rows.Length > 0 Then
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' lLength still holds the previous column's length when Podartnumsup has no schema
            ' row.
            AlterExists = lLength < 100
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI003" & "] ALTER COLUMN Podartnumsup TEXT(100);"
                Else
                    strSQL = "ALTER TABLE [" & "MLI003" & "] ALTER COLUMN Podartnumsup [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' TranComment in MLI004 and in MLI004_DELETED is widened to the same 100 characters,
            ' each after its own lookup.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'TranComment'")
            If rows.Length > 0 Then
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lLength < 100
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI004" & "] ALTER COLUMN TranComment TEXT(100);"
                Else
                    strSQL = "ALTER TABLE [" & "MLI004" & "] ALTER COLUMN TranComment [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI004_DELETED' AND COLUMN_NAME = 'TranComment'")
            If rows.Length > 0 Then
                lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
            End If
            AlterExists = lLength < 100
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI004_DELETED" & "] ALTER COLUMN TranComment TEXT(100);"
                Else
                    strSQL = "ALTER TABLE [" & "MLI004_DELETED" & "] ALTER COLUMN TranComment [nvarchar](100);"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Pohdatepocre is a date column on MLI002.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI002' AND COLUMN_NAME = 'Pohdatepocre'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI002 ADD COLUMN [" & "Pohdatepocre" & "] " & "DATETIME" & ";"
                Else
                    strSQL = "ALTER TABLE MLI002 ADD [" & "Pohdatepocre" & "] " & "[datetime]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' The column names here are not bracketed in either form, and both bit flags use the
            ' usual defaults.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIGalaxusCategories' AND COLUMN_NAME = 'SubCat'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIGalaxusCategories ADD COLUMN " & "SubCat" & " " & "BIT DEFAULT 0 NULL" & ";"
                Else
                    strSQL = "ALTER TABLE MLIGalaxusCategories ADD " & "SubCat" & " " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIGalaxusCategories' AND COLUMN_NAME = 'Exact'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIGalaxusCategories ADD COLUMN " & "Exact" & " " & "BIT DEFAULT 0 NULL" & ";"
                Else
                    strSQL = "ALTER TABLE MLIGalaxusCategories ADD " & "Exact" & " " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' MLIRem on MLIDetChaHis is long text.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIDetChaHis' AND COLUMN_NAME = 'MLIRem'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLIDetChaHis ADD COLUMN [" & "MLIRem" & "] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLIDetChaHis ADD [" & "MLIRem" & "] " & "[NTEXT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Arttrans24, ArtEAN and Artdiscountitem are bit flags on MLI001.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Arttrans24'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLI001" & "] ADD COLUMN [" & "Arttrans24" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLI001" & "] ADD [" & "Arttrans24" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtEAN'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & "ArtEAN" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [" & "ArtEAN" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artdiscountitem'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & "Artdiscountitem" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [" & "Artdiscountitem" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Trannumparts on MLI004, Podnumparts on MLI003 and Numparts on PO Delivery Details
            ' are integer columns, each checked on its own table.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI004' AND COLUMN_NAME = 'Trannumparts'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI004 ADD COLUMN [" & "Trannumparts" & "] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI004 ADD [" & "Trannumparts" & "] " & "[INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podnumparts'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI003 ADD COLUMN [" & "Podnumparts" & "] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI003 ADD [" & "Podnumparts" & "] " & "[INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' The table name contains spaces, so both statement forms put it in brackets.
            rows = SchemaTableT.Select("TABLE_NAME = 'PO Delivery Details' AND COLUMN_NAME = 'Numparts'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "PO Delivery Details" & "] ADD COLUMN [" & "Numparts" & "] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "PO Delivery Details" & "] ADD [" & "Numparts" & "] " & "[INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' PreisFlag is 20 characters.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'PreisFlag'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "PreisFlag" & "] " & "TEXT(20)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "PreisFlag" & "] " & "[nvarchar](20)"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' PodCollis is a bit flag and Podlinktext is a long-text column, both on MLI003.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodCollis'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI003 ADD COLUMN [" & "PodCollis" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI003 ADD [" & "PodCollis" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            ' Issue #1170 03.03.2016
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'Podlinktext'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI003 ADD COLUMN [" & "Podlinktext" & "] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI003 ADD [" & "Podlinktext" & "] " & "[NTEXT]" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' Issue 1200 Linkitem
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'Artlinkitemwick'")
            ' Artlinkitemwick is 100 characters.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI001 ADD COLUMN [" & "Artlinkitemwick" & "] " & "TEXT(100)" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI001 ADD [" & "Artlinkitemwick" & "] " & "[nvarchar](100)" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            'Issue 1080
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com10' AND COLUMN_NAME = 'dAmount'")
            ' STK_Com10 gets dAmount as DOUBLE/FLOAT and bPercent as a bit flag.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com10" & "] ADD COLUMN [" & "dAmount" & "] DOUBLE;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com10" & "] ADD [" & "dAmount" & "] " & "[FLOAT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'STK_Com10' AND COLUMN_NAME = 'bPercent'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "STK_Com10" & "] ADD COLUMN [" & "bPercent" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "STK_Com10" & "] ADD [" & "bPercent" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            'End of Issue 1080

            'Issue 1211
            rows = SchemaTableT.Select("TABLE_NAME = 'AltLocation_Deactivate' AND COLUMN_NAME = 'Offline'")
            ' AltLocation_Deactivate gains three bit flags and an integer Branch column.
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "AltLocation_Deactivate" & "] ADD COLUMN [" & "Offline" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "AltLocation_Deactivate" & "] ADD [" & "Offline" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'AltLocation_Deactivate' AND COLUMN_NAME = 'Online'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "AltLocation_Deactivate" & "] ADD COLUMN [" & "Online" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "AltLocation_Deactivate" & "] ADD [" & "Online" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'AltLocation_Deactivate' AND COLUMN_NAME = 'bSave'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "AltLocation_Deactivate" & "] ADD COLUMN [" & "bSave" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "AltLocation_Deactivate" & "] ADD [" & "bSave" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            rows = SchemaTableT.Select("TABLE_NAME = 'AltLocation_Deactivate' AND COLUMN_NAME = 'Branch'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE [" & "AltLocation_Deactivate" & "] ADD COLUMN [" & "Branch" & "] LONG;"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[" & "AltLocation_Deactivate" & "] ADD [" & "Branch" & "] " & "[INT]"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If

            ' PodWOrdSug is a bit flag on MLI003.
            rows = SchemaTableT.Select("TABLE_NAME = 'MLI003' AND COLUMN_NAME = 'PodWOrdSug'")
            AlterExists = rows.Length <= 0
            If AlterExists = True Then
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLI003 ADD COLUMN [" & "PodWOrdSug" & "] " & "BIT DEFAULT 0 NULL" & ";"
                ElseIf g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLI003 ADD [" & "PodWOrdSug" & "] " & "[bit] NOT NULL DEFAULT 0" & ";"
                End If
                BLLDF.ExecuteSQL(1, strSQL)
            End If
            'PODocuments change
            Try
                ' From here on, each remaining step sits inside its own Try block, so its failures
                ' do not reach the outer Catch.
                rows = SchemaTableT.Select("TABLE_NAME = 'PODocuments' AND COLUMN_NAME = 'Document'")
                If rows.Length > 0 Then
                    lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Document becomes Memo or nvarchar(MAX) only when its length is exactly 100. The
                ' inner Try keeps a failure here from ending the upgrade. If the row is missing,
                ' lLength still holds the previous lookup's value.
                AlterExists = lLength = 100
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & "PODocuments" & "] ALTER COLUMN [" & "Document" & "] MEMO;"
                    Else
                        strSQL = "ALTER TABLE [" & "PODocuments" & "] ALTER COLUMN [" & "Document" & "] [nvarchar](MAX);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception
                'MDM200727change
            End Try
            Try
                strTable = "PODocuments"
                rows = SchemaTableT.Select("TABLE_NAME = 'PODocuments' AND COLUMN_NAME = 'Comments'")
                If rows.Length > 0 Then
                    lLength = rows(0)("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Comments is converted only when its length is exactly 250, under the same
                ' inner-Try protection.
                AlterExists = lLength = 250
                If AlterExists = True Then
                    ' strAction and strField describe the change; only strField goes into the
                    ' statement.
                    strAction = "Modify Field"
                    strField = "Comments"
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strField & "] MEMO;"
                    Else
                        strSQL = "ALTER TABLE [" & strTable & "] ALTER COLUMN [" & strField & "] nvarchar(MAX);"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception
            End Try

            ' Wrapped in its own Try, so a failed add here neither stops the later steps nor
            ' changes the return value.
            Try
                ' ArtWCondiGS is an integer column on MLI001.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLI001' AND COLUMN_NAME = 'ArtWCondiGS'")
                AlterExists = rows.Length <= 0
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [MLI001] ADD COLUMN [ArtWCondiGS] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[MLI001] ADD [ArtWCondiGS] [INT]"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception

            End Try
            ' This is for new arbeitsplan work
            Try
                ' Wrapped in its own Try, so a failure is ignored and the upgrade continues.
                rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'MatArtnum'")

                ' MatArtnum is 30 characters.
                AlterExists = rows.Length <= 0
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE [" & "MLIArbeitsplanDetails" & "] ADD COLUMN [" & "MatArtnum" & "] " & "TEXT(30)" & ";"
                    ElseIf g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.[" & "MLIArbeitsplanDetails" & "] ADD [" & "MatArtnum" & "] " & "[nvarchar](30)"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If

            Catch ex As Exception

            End Try

            Try
                rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'remarks1'")
                AlterExists = rows.Length <= 0
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        ' remarks1 and remarks2 are each in their own Try, so one can fail without
                        ' stopping the other.
                        strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD COLUMN [" & "remarks1" & "] MEMO;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' SQL Server gets nvarchar(MAX) here, not the NTEXT used for the other
                        ' long-text columns in this method; Access gets MEMO as usual.
                        strSQL = "ALTER TABLE dbo.MLIArbeitsplanDetails ADD [" & "remarks1" & "] " & "nvarchar(MAX)" & ";"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception

            End Try


            Try
                rows = SchemaTableT.Select("TABLE_NAME = 'MLIArbeitsplanDetails' AND COLUMN_NAME = 'remarks2'")
                AlterExists = rows.Length <= 0
                If AlterExists = True Then
                    If g_nDatabaseType = 0 Then
                        strSQL = "ALTER TABLE MLIArbeitsplanDetails ADD COLUMN [" & "remarks2" & "] MEMO;"
                    ElseIf g_nDatabaseType = 1 Then
                        ' Same type choice as remarks1: nvarchar(MAX) on SQL Server and MEMO on
                        ' Access.
                        strSQL = "ALTER TABLE dbo.MLIArbeitsplanDetails ADD [" & "remarks2" & "] " & "nvarchar(MAX)" & ";"
                    End If
                    BLLDF.ExecuteSQL(1, strSQL)
                End If
            Catch ex As Exception

            End Try

            ' This line is reached only when no exception escaped to the outer handler. Errors
            ' swallowed by the inner Try blocks still count as success here.
            Check135 = True
        Catch ex As Exception
        End Try
    End Function
End Class
