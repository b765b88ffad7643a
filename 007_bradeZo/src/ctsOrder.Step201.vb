Imports mivelor.Windows.Forms
Imports mivelor.BusinessLogic
Imports mivelor.Components.DataAccess
Imports System.Data.SqlClient
Imports melraNo

Partial Public Class ctsOrder

    ''' <summary>
    ''' Brings the order database structure up to the level tagged "201". Each step looks the table
    ''' and column up in dtColumn, or the index in dtIndex, decides from that whether a change is
    ''' due, and sends one ALTER, DROP or CREATE statement per change through BLLDF.ExecuteSQL. Both
    ''' tables must be filled before the call. This method only reads them and never refreshes them,
    ''' so every check sees the structure as it was before the run began. g_nDatabaseType 0 selects
    ''' the Access dialect: ADD COLUMN, TEXT(n), LONG, DOUBLE, DATE and MEMO. The other branch uses
    ''' the SQL Server forms: ADD without COLUMN, NVARCHAR(n), INT, FLOAT, DATETIME and NTEXT. The
    ''' function returns True when the run reaches its end and False when an exception escapes the
    ''' inner Try blocks.
    ''' </summary>
    Private Function Check201() As Boolean
        ' The flag starts False, and the Cusvatnum block only assigns it when MLC001 lists that
        ' column. When the column is not listed the flag is still False on reaching the Elvomex CO
        ' check, so that lookup alone then decides whether CC and CO are added.
        Dim bMustChange As Boolean = False
        Dim tmpVersion As String
        Dim tmpAction As String
        ' tmpSQL holds the statement built most recently. Each ExecuteSQL call below sends
        ' whatever text was assigned to it in the branch just before, so the two branches of every
        ' block must assign it.
        Dim tmpSQL As String = String.Empty
        Dim tmpField As String = String.Empty
        Dim tmpTable As String
        ' nSize receives CHARACTER_MAXIMUM_LENGTH values, which DataRow.Item returns as Object.
        ' The plain assignment converts them to Integer, which compiles only with Option Strict
        ' Off. The Cusvatnum, Ordsetarttext, Orhpurchasenum, Comments, Document and Filename
        ' checks all share this one variable, and it keeps its value from one check to the next.
        Dim nSize As Integer
        ' nType first receives the DATA_TYPE code of OrdsetExpectedEffort. The Branches check
        ' later reuses it for the Cpyaddr3 character count.
        Dim nType As Integer
        ' A Short is large enough because the counter only runs from 1 to 7 in the Ordcomm loop.
        Dim i As Short
        ' Each Select call returns a new array of the matching rows. Every check below treats an
        ' empty array, with Length 0, as a missing table or column.
        Dim rowColumn() As DataRow

        ' Both Return statements sit inside this Try, so the function leaves either through the
        ' True at its end or through the False in this Try's Catch.
        Try
            ' tmpVersion holds the level tag of this run, the same "201" that appears in the
            ' method name.
            tmpVersion = "201"

            ' Only the two Cusvatnum statements read this value of tmpTable. The blocks that
            ' follow either assign tmpTable again or write their table names literally.
            tmpTable = "MLC001"
            ' Cusvatnum is only resized when it already exists. This method never adds it.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = '" + "Cusvatnum" + "'")
            ' When MLC001 does not list Cusvatnum, the whole block is skipped and bMustChange
            ' keeps its initial False.
            If rowColumn.Length > 0 Then
                ' When several rows match, only the first one is read. The value goes through the
                ' same implicit Object-to-Integer conversion as every other length read in this
                ' method.
                nSize = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
                ' Any length other than 50, larger or smaller, is redefined to exactly 50. For
                ' example, 30 and 60 both lead to the ALTER, while 50 leaves the column alone. A
                ' DBNull length cannot be converted to Integer and raises an exception, which ends
                ' the run with False.
                bMustChange = (nSize <> 50)
                If bMustChange Then
                    ' tmpAction and tmpField are both set before the statement is built, but only
                    ' tmpField goes into the SQL text.
                    tmpAction = "Modify Field"
                    tmpField = "Cusvatnum"
                    ' g_nDatabaseType is read again at every branch instead of being copied into a
                    ' local, so each statement follows the value it holds at the moment of that
                    ' check.
                    If g_nDatabaseType = 0 Then
                        ' With tmpTable "MLC001" and tmpField "Cusvatnum", the Access text becomes
                        ' ALTER TABLE [MLC001] ALTER COLUMN [Cusvatnum] TEXT(50);.
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ALTER COLUMN [" + tmpField + "] TEXT(50);"
                    Else
                        ' The SQL Server form brackets the type name as well. [nvarchar](50) and
                        ' NVARCHAR(50) name the same type.
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ALTER COLUMN [" + tmpField + "] [nvarchar](50);"
                    End If
                    ' Every call in this method passes 1 as the first argument of ExecuteSQL. This
                    ' call is outside any inner Try, so an exception from it reaches the outer
                    ' Catch and ends the run with False.
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            End If

            ' The Elvomex lookup and statements write the table name literally. tmpTable still
            ' holds "MLC001" here, but they do not read it.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Elvomex' AND COLUMN_NAME = 'CO'")
            ' This form only raises the flag, so the block also runs when bMustChange is still
            ' True from the Cusvatnum length test above. Only CO is looked up, but CC is added in
            ' the same step, so a table that lists CO is taken to have CC as well.
            If rowColumn.Length <= 0 Then bMustChange = True
            ' Example: CO is listed and Cusvatnum has length 50, so the flag stays False and
            ' neither column is added. If CO is missing, the flag goes True and both ADD
            ' statements run, CC first and CO second.
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    ' The column name is written without brackets. Brackets only become necessary
                    ' for names containing a space, such as the ones further down.
                    tmpSQL = "ALTER TABLE [Elvomex] ADD COLUMN CC TEXT(30);"
                Else
                    ' dbo. qualifies the table with the default SQL Server schema. The Access form
                    ' has no schema prefix.
                    tmpSQL = "ALTER TABLE dbo.[Elvomex] ADD CC [NVARCHAR](30);"
                End If
                ' CC is sent first. If this call raises an exception, the CO statement below is
                ' not reached in this run.
                BLLDF.ExecuteSQL(1, tmpSQL)

                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Elvomex] ADD COLUMN CO TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE dbo.[Elvomex] ADD CO [NVARCHAR](30);"
                End If
                ' Both statements sit under the same flag test, so in this block CC and CO are
                ' either both attempted or both skipped.
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' SortCode is looked up on its own, but the flag it raises is added to whatever value
            ' the CO step left behind.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Elvomex' AND COLUMN_NAME = 'SortCode'")
            ' Example: CO and SortCode are both listed and Cusvatnum has length 30. The length
            ' test sets the flag True, the CO step then adds CC and CO, and this step adds
            ' SortCode as well.
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Elvomex] ADD COLUMN SortCode LONG;"
                Else
                    tmpSQL = "ALTER TABLE dbo.[Elvomex] ADD SortCode INT;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' The reset makes the MLO002 transport and template checks depend only on their own
            ' lookup. Otherwise a True from the Cusvatnum or Elvomex blocks above would carry
            ' into them.
            bMustChange = False
            ' tmpTable is set to MLO002 here and in the next blocks, but the transport statements
            ' spell the table name out, so this value does not reach their SQL.
            tmpTable = "MLO002"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhTransportDate'")
            ' The flag was just reset, so a listed OrhTransportDate leaves it False and only a
            ' missing column sets it.
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                ' tmpField is assigned, but the statement below names the column literally, so
                ' this value never appears in the SQL.
                tmpField = "Dummy"
                If g_nDatabaseType = 0 Then
                    ' Access DATE and SQL Server DATETIME both keep the date and the time of day.
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN OrhTransportDate DATE;"
                Else
                    tmpSQL = "ALTER TABLE dbo.[MLO002] ADD OrhTransportDate [DATETIME];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Each transport column gets its own reset. A missing OrhTransportDate therefore does
            ' not force an ADD of OrhTransportNr when MLO002 already lists it.
            bMustChange = False
            tmpTable = "MLO002"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhTransportNr'")
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                tmpField = "Dummy"
                If g_nDatabaseType = 0 Then
                    ' LONG on Access and INT on SQL Server are both 32-bit integers, so either
                    ' database accepts the same range.
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN OrhTransportNr LONG;"
                Else
                    tmpSQL = "ALTER TABLE dbo.[MLO002] ADD OrhTransportNr INT;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            bMustChange = False
            tmpTable = "MLO002"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhTransportPos'")
            ' Example: OrhTransportPos is missing while OrhTransportNr is listed. Only this
            ' block's ADD runs, because the reset before it cleared the True left by any earlier
            ' block.
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                tmpField = "Dummy"
                If g_nDatabaseType = 0 Then
                    ' SMALLINT is a 16-bit integer on both databases, holding -32768 to 32767.
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN OrhTransportPos SMALLINT;"
                Else
                    tmpSQL = "ALTER TABLE dbo.[MLO002] ADD OrhTransportPos SMALLINT;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            bMustChange = False
            tmpTable = "MLO002"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhTransportWeight'")
            ' OrhTransportWeight is the last transport column. Its result reaches only the
            ' Orhusetemplate block, and that block resets the flag before its own lookup.
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                tmpField = "Dummy"
                If g_nDatabaseType = 0 Then
                    ' Access DOUBLE and SQL Server FLOAT without a precision are both 8-byte
                    ' floating point.
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN OrhTransportWeight DOUBLE;"
                Else
                    tmpSQL = "ALTER TABLE dbo.[MLO002] ADD OrhTransportWeight [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Orhusetemplate is the last block here with its own reset. From the Ordsetarttext
            ' length test onward, the flag can carry forward from block to block again.
            bMustChange = False
            tmpTable = "MLO002"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhusetemplate'")
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                ' Unlike the transport blocks, this statement is built from tmpTable and tmpField,
                ' so both must hold the right names before the If below.
                tmpField = "Orhusetemplate"
                If g_nDatabaseType = 0 Then
                    ' With tmpTable "MLO002" and tmpField "Orhusetemplate", the Access text is
                    ' ALTER TABLE [MLO002] ADD COLUMN [Orhusetemplate] BIT DEFAULT 0 NULL;.
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    ' On SQL Server a NOT NULL column can only be added to a table that already
                    ' has rows when a default is supplied. DEFAULT 0 fills every existing row with
                    ' 0. The Access form instead leaves the column nullable, with 0 as its
                    ' default. Every BIT column added in this method follows the same pair of
                    ' forms.
                    tmpSQL = "ALTER TABLE dbo.[" + tmpTable + "] ADD [" + tmpField + "] [BIT] NOT NULL DEFAULT 0"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If


            ' The MLO003SET steps only run when the table is listed in dtColumn at all. A database
            ' without the table is left without it.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET'")
            ' Any listed column of MLO003SET produces rows for this filter. The test therefore
            ' checks only that the table exists, not which columns it has.
            If rowColumn.Length > 0 Then
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetarttext'")
                ' A missing Ordsetarttext is neither added nor resized here, and the flag keeps
                ' the value the Orhusetemplate block left.
                If rowColumn.Length > 0 Then
                    nSize = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
                    ' This only widens the column. For example, 40 becomes 50, while 50 or more
                    ' stays unchanged.
                    bMustChange = (nSize < 50)
                    ' When Ordsetarttext is listed, its length test assigns the flag outright and
                    ' replaces the Orhusetemplate result. A column already at 50 therefore leaves
                    ' the flag False for the blocks that follow.
                    If bMustChange Then
                        If g_nDatabaseType = 0 Then
                            ' These two ALTER forms use the plain table and column names, without
                            ' brackets or the dbo prefix.
                            tmpSQL = "ALTER TABLE MLO003SET ALTER COLUMN Ordsetarttext TEXT(50);"
                        Else
                            tmpSQL = "ALTER TABLE MLO003SET ALTER COLUMN Ordsetarttext [NVARCHAR](50);"
                        End If
                        BLLDF.ExecuteSQL(1, tmpSQL)
                    End If
                End If
            End If

            ' What the OrdorgItem block receives depends on the path above. If MLO003SET or
            ' Ordsetarttext is not listed, the flag still holds the Orhusetemplate result.
            ' Otherwise it holds the Ordsetarttext length test.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdorgItem'")
            ' From here on most blocks use this set-only form. It raises bMustChange when the
            ' column is missing but never lowers it, so a True left by any earlier block also runs
            ' this ADD. Blocks written as bMustChange = (rowColumn.Length <= 0) decide on their
            ' own lookup alone. Moving a set-only block changes which earlier results reach it.
            If rowColumn.Length <= 0 Then bMustChange = True
            ' tmpAction is assigned the same text before many ADDs. No statement in this method
            ' includes it.
            tmpAction = "Adding Field"
            ' Zero rows also result when MLO003 itself is absent. Unlike the MLO003SET blocks, no
            ' table guard precedes this one.
            If bMustChange Then
                tmpField = "OrdorgItem"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN OrdorgItem TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD OrdorgItem [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Example: OrdorgItem is missing, so the flag goes True. This Orhoffordnum ADD then
            ' also runs, even when MLO002 already lists Orhoffordnum.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhoffordnum'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Orhoffordnum"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhoffordnum LONG;"
                Else
                    tmpSQL = "ALTER TABLE MLO002 ADD Orhoffordnum [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' This is the same table guard. The set-only checks inside it start from whatever
            ' bMustChange holds after the Orhoffordnum block.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET'")
            ' This repeats the earlier table test. dtColumn has not changed since that test, so
            ' both guards give the same answer.
            If rowColumn.Length > 0 Then
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'OrdsetExpectedEffort'")
                ' OrdsetExpectedEffort is checked twice: here for presence, and again below for
                ' its type code.
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    ' tmpField holds a shorter name than the column in the statement. Only the
                    ' literal in tmpSQL decides which column is added.
                    tmpField = "ExpectedEffort"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN OrdsetExpectedEffort DOUBLE;"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD OrdsetExpectedEffort [float];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' dtColumn does not learn about the ADD just above. A column created a moment
                ' earlier in this run is therefore not found here, and the type check only applies
                ' to a column that existed before the run.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'OrdsetExpectedEffort'")
                ' Reaching this branch means the column was listed before the run. The ADD above
                ' therefore only ran here if a True flag was carried in.
                If rowColumn.Length > 0 Then
                    ' DATA_TYPE is converted from Object to Integer. A value that cannot be
                    ' converted raises an exception, which reaches the outer Catch and makes the
                    ' function return False.
                    nType = rowColumn(0).Item("DATA_TYPE")
                    ' Any DATA_TYPE code other than 5 has the column redefined as DOUBLE on Access
                    ' or float on SQL Server.
                    If nType <> 5 Then
                        If g_nDatabaseType = 0 Then
                            ' Example: with a listed type code of 3, the test 3 <> 5 holds and the
                            ' Access text ALTER TABLE [MLO003SET] ALTER COLUMN
                            ' [OrdsetExpectedEffort] DOUBLE; is sent.
                            tmpSQL = "ALTER TABLE [MLO003SET] ALTER COLUMN [OrdsetExpectedEffort] DOUBLE;"
                        Else
                            tmpSQL = "ALTER TABLE [dbo].[MLO003SET] ALTER COLUMN [OrdsetExpectedEffort] [float]"
                        End If
                        BLLDF.ExecuteSQL(1, tmpSQL)
                    End If
                End If


                ' These six MLO003SET columns use the same types and lengths as Ordstarttime
                ' through Ordmachine on MLO003 further down: TEXT(20), DATE and TEXT(10). Changing
                ' one side alone gives the two tables different limits.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetstarttime'")
                ' Example: the flag arrives False and only Ordsetendtime is missing.
                ' Ordsetstarttime is skipped, Ordsetendtime sets the flag, and the four MLO003SET
                ' ADDs after it run as well.
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    ' tmpField is given the MLO003 column name, while the statement adds the
                    ' Ordset variant. Only the literal in tmpSQL reaches the database.
                    tmpField = "Ordstarttime"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN Ordsetstarttime TEXT(20);"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD Ordsetstarttime [NVARCHAR](20);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetendtime'")
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "Ordendtime"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN Ordsetendtime TEXT(20);"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD Ordsetendtime [NVARCHAR](20);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsettechperson'")
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "Ordtechperson"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN Ordsettechperson TEXT(20);"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD Ordsettechperson [NVARCHAR](20);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetstartplan'")
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "Ordstartplan"
                    If g_nDatabaseType = 0 Then
                        ' DATE on Access and datetime on SQL Server are the date types this method
                        ' uses for every planned, scheduled or reminder column it adds.
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN Ordsetstartplan DATE;"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD Ordsetstartplan [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetendplan'")
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "Ordendplan"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN Ordsetendplan DATE;"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD Ordsetendplan [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003SET' AND COLUMN_NAME = 'Ordsetmachine'")
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "Ordsetmachine"
                    If g_nDatabaseType = 0 Then
                        ' Ordsetmachine, at ten characters, is the narrowest of the six MLO003SET
                        ' columns added in this group.
                        tmpSQL = "ALTER TABLE MLO003SET ADD COLUMN Ordsetmachine TEXT(10);"
                    Else
                        tmpSQL = "ALTER TABLE MLO003SET ADD Ordsetmachine [NVARCHAR](10);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            End If

            ' Orhoffinv sits after the MLO003SET guard, so its lookup runs in every case. The flag
            ' it sees may still have been raised inside that guard.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhoffinv'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Orhoffinv"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhoffinv LONG;"
                Else
                    tmpSQL = "ALTER TABLE MLO002 ADD Orhoffinv [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Ordcomm1 through Ordcomm7 are each checked on their own, so only the missing ones
            ' are added, provided bMustChange arrived False. The & operator turns the Short into
            ' its digits; for example, i = 3 gives "Ordcomm3".
            For i = 1 To 7
                ' For i = 7 the filter reads TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordcomm7'.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordcomm" & i & "'")
                ' Once one Ordcomm column is missing, the flag stays True for the rest of the
                ' loop. Example: only Ordcomm4 is missing and the flag is False on entry. Passes 1
                ' to 3 add nothing, and passes 4 to 7 each send an ADD.
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    ' tmpField is built with the same concatenation as the filter, so the column
                    ' added matches the name looked up in the same pass.
                    tmpField = "Ordcomm" & i
                    If g_nDatabaseType = 0 Then
                        ' For i = 2 the Access text is ALTER TABLE MLO003 ADD COLUMN [Ordcomm2]
                        ' TEXT(100);.
                        tmpSQL = "ALTER TABLE MLO003 ADD COLUMN [" & tmpField & "] TEXT(100);"
                    Else
                        tmpSQL = "ALTER TABLE MLO003 ADD [" & tmpField & "] [NVARCHAR](100);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Next

            ' OrdPONr and OrdPOKey follow the loop and inherit its flag. A missing Ordcomm column
            ' therefore also runs both of these ADDs.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdPONr'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "OrdPONr"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN OrdPONr LONG;"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD OrdPONr [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdPOKey'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "OrdPOKey"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN OrdPOKey LONG;"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD OrdPOKey [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Orhoff1 and Orhoff2 are flag columns added with the same BIT pair of forms. Each one
            ' raises the flag only when it is not listed.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhoff1'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Orhoff1"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhoff1 BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE MLO002 ADD Orhoff1 [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhoff2'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Orhoff2"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhoff2 BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE MLO002 ADD Orhoff2 [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordcusartnum'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordcusartnum"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordcusartnum TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordcusartnum [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Square brackets are required because the table name contains a space.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Delivery Details' AND COLUMN_NAME = 'TLocation'")
            ' 'Delivery Details' and 'Packing Details' are given the same three columns: TLocation
            ' as BIT, and TLocFrom and TLocTo as whole numbers. The two tables are checked
            ' alternately.
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TLocation"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Delivery Details] ADD COLUMN TLocation BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [Delivery Details] ADD TLocation [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Packing Details' AND COLUMN_NAME = 'TLocation'")
            ' The Packing Details lookup runs after the Delivery Details one. A True raised for
            ' Delivery Details therefore also runs this ADD.
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TLocation"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Packing Details] ADD COLUMN TLocation BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [Packing Details] ADD TLocation [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Delivery Details' AND COLUMN_NAME = 'TLocFrom'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TLocation"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Delivery Details] ADD COLUMN TLocFrom LONG;"
                Else
                    tmpSQL = "ALTER TABLE [Delivery Details] ADD TLocFrom [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Packing Details' AND COLUMN_NAME = 'TLocFrom'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TLocation"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Packing Details] ADD COLUMN TLocFrom LONG;"
                Else
                    tmpSQL = "ALTER TABLE [Packing Details] ADD TLocFrom [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Delivery Details' AND COLUMN_NAME = 'TLocTo'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TLocation"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Delivery Details] ADD COLUMN TLocTo LONG;"
                Else
                    tmpSQL = "ALTER TABLE [Delivery Details] ADD TLocTo [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Packing Details' AND COLUMN_NAME = 'TLocTo'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TLocation"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Packing Details] ADD COLUMN TLocTo LONG;"
                Else
                    tmpSQL = "ALTER TABLE [Packing Details] ADD TLocTo [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' The column name contains a space, so it must stay in square brackets on both
            ' databases.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Akonto' AND COLUMN_NAME = 'Created by'")
            ' The filter compares against the name with its space, the way dtColumn stores it.
            ' Brackets are used only in the SQL text, never inside Select.
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Created by"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Akonto] ADD COLUMN [Created by] TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE [Akonto] ADD [Created by] [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Akonto' AND COLUMN_NAME = 'Modified by'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Modified by"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [Akonto] ADD COLUMN [Modified by] TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE [Akonto] ADD [Modified by] [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' OrdMainLinkedItem is a 30-character text column, the same width as OrdorgItem and
            ' Ordcusartnum on MLO003.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdMainLinkedItem'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "OrdMainLinkedItem"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN OrdMainLinkedItem TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD OrdMainLinkedItem [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhaadispo'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Orhaadispo"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhaadispo BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE MLO002 ADD Orhaadispo [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' JBran starts the Branches columns. From here down to Cpywebsite every block uses the
            ' set-only form, so one missing column in that stretch also runs the ADDs of the later
            ' blocks. The Orhcorrcontact block is the exception when its MLO002 guard skips it.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'JBran'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "JBran"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN JBran BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD JBran [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Salesmen.email is 100 characters, the same width as CpyEmail on Branches and the two
            ' e-mail columns added near the end.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'email'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "email"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Salesmen ADD COLUMN email TEXT(100);"
                Else
                    tmpSQL = "ALTER TABLE Salesmen ADD email [NVARCHAR](100);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'SalesOnline'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "email"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Salesmen ADD COLUMN SalesOnline BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE Salesmen ADD SalesOnline [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Orhmemo is the first MEMO or ntext column in this method. The later Branchpicpath,
            ' Branchpicpathver, OrhcommissionExt and OrhTempadrs columns use the same pair.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhmemo'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Orhmemo"
                If g_nDatabaseType = 0 Then
                    ' MEMO and ntext hold text without the fixed length limit of TEXT(n) or
                    ' NVARCHAR(n).
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhmemo MEMO;"
                Else
                    tmpSQL = "ALTER TABLE MLO002 ADD Orhmemo ntext;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' StandardText1 is bracketed on both branches even though its name has no space. The
            ' brackets do not change which table is meant.
            rowColumn = dtColumn.Select("TABLE_NAME = 'StandardText1' AND COLUMN_NAME = 'Sorting'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Sorting"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [StandardText1] ADD COLUMN Sorting LONG;"
                Else
                    tmpSQL = "ALTER TABLE [StandardText1] ADD Sorting [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' tmpTable is set here because the Access statement below is built from it.
            tmpTable = "MLO003"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Orddiscflag'")
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                tmpField = "Orddiscflag"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    ' The SQL Server statement spells out the table and column instead of using
                    ' tmpTable and tmpField. Renaming one branch means changing the other by hand.
                    tmpSQL = "ALTER TABLE [MLO003] ADD [Orddiscflag] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' tmpTable receives the same value again, so this block does not rely on the
            ' assignment in the block before it.
            tmpTable = "MLO003"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordcorrdiscount'")
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                tmpField = "Ordcorrdiscount"
                If g_nDatabaseType = 0 Then
                    ' With tmpTable "MLO003" and tmpField "Ordcorrdiscount", the Access text is
                    ' ALTER TABLE [MLO003] ADD COLUMN [Ordcorrdiscount] DOUBLE;.
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DOUBLE;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [float];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' This guard only lets the block run when MLO002 is listed at all. Orhcorrcontact is
            ' looked up on MLO002 only, yet it is added to both MLO002 and MLO002A in the same
            ' step.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002'")
            If rowColumn.Length > 0 Then
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhcorrcontact'")
                ' Example: MLO002 is listed without Orhcorrcontact. The flag goes True, and the
                ' column is added to MLO002 first and then to MLO002A.
                If rowColumn.Length <= 0 Then bMustChange = True
                If bMustChange Then
                    tmpTable = "MLO002"
                    tmpField = "Orhcorrcontact"
                    ' Only the values 0 and 1 build a statement in this block. Elsewhere in the
                    ' method every non-zero value takes the SQL Server form.
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        tmpSQL = "ALTER TABLE dbo.[" + tmpTable + "] ADD [" + tmpField + "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)

                    ' Between the two statements only tmpTable changes. tmpField keeps
                    ' "Orhcorrcontact", so both tables receive the same column.
                    tmpTable = "MLO002A"
                    tmpField = "Orhcorrcontact"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] LONG;"
                    ElseIf g_nDatabaseType = 1 Then
                        tmpSQL = "ALTER TABLE dbo.[" + tmpTable + "] ADD [" + tmpField + "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'CostObject'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "JBran"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN CostObject TEXT(10);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD CostObject [NVARCHAR](10);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Location is stored as a whole number, LONG or int, not as text.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Location'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Location"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Location LONG;"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Location [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'EditBranchInfo'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "EditBranchInfo"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN EditBranchInfo BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD EditBranchInfo [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Cpyname through Cpywebsite add a full address and contact set to Branches. Each
            ' column has its own fixed width on both databases.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyname'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyname"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyname TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyname [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyaddr1'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyaddr1"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyaddr1 TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyaddr1 [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyaddr2'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyaddr2"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyaddr2 TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyaddr2 [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Cpyaddr3 is created here at 30 characters. The length check after Cpywebsite widens
            ' it to 150 when dtColumn lists it shorter.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyaddr3'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyaddr3"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyaddr3 TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyaddr3 [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyaddr4'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyaddr4"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyaddr4 TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyaddr4 [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Cpyzipc holds at most six characters on either database.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyzipc'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyzipc"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyzipc TEXT(6);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyzipc [NVARCHAR](6);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyplace'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyplace"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyplace TEXT(25);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyplace [NVARCHAR](25);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Cpycount is three characters wide, the narrowest text column added in this method.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpycount'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpycount"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpycount TEXT(3);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpycount [NVARCHAR](3);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyphone'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyphone"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyphone TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyphone [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyfax'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyfax"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpyfax TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpyfax [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpytelex'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpytelex"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpytelex TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpytelex [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpycellu'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpycellu"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpycellu TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpycellu [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'CpyEmail'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "CpyEmail"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN CpyEmail TEXT(100);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD CpyEmail [NVARCHAR](100);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Branchpicpath and Branchpicpathver use MEMO or ntext, so their values have no fixed
            ' length limit.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Branchpicpath'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Branchpicpath"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Branchpicpath MEMO;"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Branchpicpath ntext;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Branchpicpathver'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Branchpicpathver"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Branchpicpathver MEMO;"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Branchpicpathver ntext;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If


            ' Cpywebsite is the last set-only Branches block. The Cpyaddr3 length test after it
            ' assigns the flag outright.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpywebsite'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Cpyname"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN Cpywebsite TEXT(100);"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD Cpywebsite [NVARCHAR](100);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' This Branches guard decides only whether the Cpyaddr3 length is examined. When the
            ' table is not listed, the flag keeps the value it had after Cpywebsite.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches'")
            If rowColumn.Length > 0 Then
                rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'Cpyaddr3'")
                If rowColumn.Length > 0 Then
                    nType = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' This only widens the column. For example, 30 becomes 150, while 150 or more
                ' stays. nType holds a length here, not a type code.
                bMustChange = (nType < 150)
                ' Example: Cpyaddr3 is listed with length 30. nType becomes 30, the test 30 < 150
                ' holds, and the column is redefined at 150 characters.
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE Branches ALTER COLUMN Cpyaddr3 TEXT(150);"
                    Else
                        tmpSQL = "ALTER TABLE Branches ALTER COLUMN Cpyaddr3 [NVARCHAR](150);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordnakaqty'")
            ' bMustChange still holds the result of the Cpyaddr3 length test above. A widening
            ' there also runs this ADD.
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordnakaqty DOUBLE;"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordnakaqty [float];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Salesmen.phone follows Ordnakaqty in the set-only chain, so a True from the Cpyaddr3
            ' widening also reaches it.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'phone'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "email"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Salesmen ADD COLUMN phone TEXT(30);"
                Else
                    tmpSQL = "ALTER TABLE Salesmen ADD phone [NVARCHAR](30);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Ordstarttime through Ordendplan on MLO003 mirror the Ordset columns on MLO003SET.
            ' Here they are checked without a table guard.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordstarttime'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordstarttime"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordstarttime TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordstarttime [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordendtime'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordendtime"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordendtime TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordendtime [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordtechperson'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordtechperson"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordtechperson TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordtechperson [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordmachine'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordmachine"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordmachine TEXT(10);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordmachine [NVARCHAR](10);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Ordstartplan and Ordendplan are date columns, unlike the text-typed Ordstarttime and
            ' Ordendtime above.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordstartplan'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordstartplan"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordstartplan DATE;"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordstartplan [datetime];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordendplan'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordendplan"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordendplan DATE;"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordendplan [datetime];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Ordperformancetype matches the Ordsetperformancetype column that the next block adds
            ' to MLO003SET. Both are 20 characters wide.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordperformancetype'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordperformancetype"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN Ordperformancetype TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD Ordperformancetype [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Unless CaseSensitive is set on dtColumn, DataTable.Select compares strings
            ' case-insensitively. 'MLO003set' therefore matches rows stored as 'MLO003SET'. Unlike
            ' the earlier MLO003SET blocks, this one has no guard that the table exists.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003set' AND COLUMN_NAME = 'Ordsetperformancetype'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordsetperformancetype"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003set ADD COLUMN Ordsetperformancetype TEXT(20);"
                Else
                    tmpSQL = "ALTER TABLE MLO003set ADD Ordsetperformancetype [NVARCHAR](20);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Ordkey on MLONAKA is a whole-number column, LONG or int, added under the same
            ' set-only rule as the blocks before it.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLONAKA' AND COLUMN_NAME = 'Ordkey'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "Ordkey"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLONAKA ADD COLUMN Ordkey LONG;"
                Else
                    tmpSQL = "ALTER TABLE MLONAKA ADD Ordkey [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' This reset ends the chain that began at the OrdorgItem block. From here, the
            ' Orhnakachecked lookup alone decides, and only a missing column starts a new chain.
            bMustChange = False
            tmpTable = "MLO002"
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhnakachecked'")
            If rowColumn.Length <= 0 Then bMustChange = True
            If bMustChange Then
                tmpField = "Orhnakachecked"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO002 ADD COLUMN Orhnakachecked DATE;"
                Else
                    tmpSQL = "ALTER TABLE dbo.[MLO002] ADD Orhnakachecked [datetime];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' OrdFixPrice takes over the flag from Orhnakachecked. A missing Orhnakachecked
            ' therefore also runs this ADD.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdFixPrice'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "OrdFixPrice"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE MLO003 ADD COLUMN OrdFixPrice BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE MLO003 ADD OrdFixPrice [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            rowColumn = dtColumn.Select("TABLE_NAME = 'Deliveries' AND COLUMN_NAME = 'TrackingNr'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TrackingNr"
                If g_nDatabaseType = 0 Then
                    ' 255 is the largest length an Access TEXT column allows; anything longer
                    ' needs MEMO.
                    tmpSQL = "ALTER TABLE Deliveries ADD COLUMN TrackingNr TEXT(255);"
                Else
                    tmpSQL = "ALTER TABLE Deliveries ADD TrackingNr [nvarchar](255);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Deliveries and Packing are given the same 255-character TrackingNr column.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Packing' AND COLUMN_NAME = 'TrackingNr'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "TrackingNr"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Packing ADD COLUMN TrackingNr TEXT(255);"
                Else
                    tmpSQL = "ALTER TABLE Packing ADD TrackingNr [nvarchar](255);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            tmpTable = "MLO002"
            tmpField = "Orhwebinv"
            ' The filter is built by concatenation, so table and column names used here must not
            ' contain an apostrophe. The names in this method are fixed literals without one.
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            ' Assigning the comparison result, instead of only raising the flag, makes this block
            ' independent of any True left by earlier blocks. All later blocks in the form
            ' tmpTable/tmpField followed by this assignment behave the same way.
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    ' With tmpTable "MLO002" and tmpField "Orhwebinv", the Access text is ALTER
                    ' TABLE [MLO002] ADD COLUMN [Orhwebinv] BIT DEFAULT 0 NULL;.
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            tmpTable = "MLO002"
            tmpField = "Orhwebship"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            tmpTable = "MLO002"
            tmpField = "OrhPartialDel"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            tmpTable = "MLO003"
            tmpField = "Old Schedule"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If


            ' MLO002A.Orhdiscamt is only added while globalvars.g_bElvomex is set.
            If globalvars.g_bElvomex Then
                ' When globalvars.g_bElvomex is False, this block is skipped entirely and the flag
                ' keeps the OrhPartialDel result.
                tmpTable = "MLO002A"
                tmpField = "Orhdiscamt"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DOUBLE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [float];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            End If

            ' Ordwebitemid is assigned its own result, so it does not depend on the Elvomex
            ' setting or on the Orhdiscamt block.
            tmpTable = "MLO003"
            tmpField = "Ordwebitemid"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] LONG;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [int];"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' BranchESR returns to the set-only form, so a missing Ordwebitemid also runs this
            ' ADD.
            rowColumn = dtColumn.Select("TABLE_NAME = 'Branches' AND COLUMN_NAME = 'BranchESR'")
            If rowColumn.Length <= 0 Then bMustChange = True
            tmpAction = "Adding Field"
            If bMustChange Then
                tmpField = "BranchESR"
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE Branches ADD COLUMN BranchESR BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE Branches ADD BranchESR [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' When Orhpurchasenum is listed, its length replaces whatever nSize held before.
            ' Otherwise the earlier value is kept.
            rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhpurchasenum'")
            If rowColumn.Length > 0 Then
                nSize = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
            End If
            ' This only widens the column. For example, 30 becomes 40, while 40 or more stays.
            bMustChange = (nSize < 40)
            ' Example: Orhpurchasenum is listed with length 30. nSize becomes 30, the test 30 < 40
            ' holds, and the column is redefined at 40.
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [MLO002] ALTER COLUMN Orhpurchasenum TEXT(40);"
                Else
                    tmpSQL = "ALTER TABLE [MLO002] ALTER COLUMN Orhpurchasenum [nvarchar](40);"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' This assignment replaces the Orhpurchasenum result, so a widening above does not
            ' carry into this ADD.
            tmpTable = "MLO003"
            tmpField = "Ordrefund"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Elvomex.Inactive is decided by its own lookup, independent of the CC, CO and
            ' SortCode steps on the same table.
            tmpTable = "Elvomex"
            tmpField = "Inactive"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            ' Orhnumproforma is added to MLO002 and MLO002A alike, each checked on its own. The
            ' later groups do the same for OrhcommissionExt, OrhScheduledTime, OrhSdate, OrhSuser,
            ' Orhvertraulich, OrhPaymentDate, OrhNAKAEinstandpreis, OrhReminder, OrhNotification
            ' and OrhLieferverzogerung, with the same type on both tables.
            tmpTable = "MLO002"
            tmpField = "Orhnumproforma"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] LONG;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] INT;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If

            tmpTable = "MLO002A"
            tmpField = "Orhnumproforma"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] LONG;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] INT;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If



            ' FromOrder on MLD005_WBooking is the last column under the outer Try alone.
            ' Everything after it has an inner Try.
            tmpTable = "MLD005_WBooking"
            tmpField = "FromOrder"
            rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
            bMustChange = (rowColumn.Length <= 0)
            If bMustChange Then
                If g_nDatabaseType = 0 Then
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                Else
                    tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, tmpSQL)
            End If


            ' From here on each group sits in its own Try with an empty Catch. A failing statement
            ' skips the rest of its group but not the later groups, and the function still returns
            ' True. Before this point, any exception ends the whole run with False.
            Try
                ' The three OrderDocuments columns share one Try. A failure at DocNr therefore
                ' skips DocDate and UserN in this run.
                tmpTable = "OrderDocuments"
                tmpField = "DocNr"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] LONG;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                ' tmpTable is assigned the same name again before each OrderDocuments column.
                tmpTable = "OrderDocuments"
                tmpField = "DocDate"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "OrderDocuments"
                tmpField = "UserN"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] TEXT(20);"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [nvarchar](20);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' Akonto.VatDate has a Try of its own, so a failure here does not affect the
            ' OrhcommissionExt groups that follow.
            Try
                tmpTable = "Akonto"
                tmpField = "VatDate"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' OrhcommissionExt is a MEMO or ntext column. MLO002 and MLO002A are handled in
            ' separate Try blocks.
            Try
                tmpTable = "MLO002"
                tmpField = "OrhcommissionExt"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] MEMO;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [ntext];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' Because MLO002A has a separate Try, a failure on MLO002 does not stop this ADD.
            Try
                tmpTable = "MLO002A"
                tmpField = "OrhcommissionExt"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] MEMO;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [ntext];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' A DATE or datetime type keeps the time of day as well as the date, which is why the
            ' scheduled time uses it.
            Try
                ' OrhScheduledTime and OrhScheduledTimeTo on MLO002 share this Try. A failure on
                ' the first column skips the second.
                tmpTable = "MLO002"
                tmpField = "OrhScheduledTime"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' tmpTable still holds "MLO002" from the group start; only the column name changes
                ' here. A block inserted in between that changes tmpTable would send this ADD to
                ' another table.
                tmpField = "OrhScheduledTimeTo"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' This Try repeats the scheduled-time pair for MLO002A. Each column still has its own
            ' lookup.
            Try
                tmpTable = "MLO002A"
                tmpField = "OrhScheduledTime"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' tmpTable still holds "MLO002A" from the start of this group, so this ADD depends
                ' on nothing having changed it since.
                tmpField = "OrhScheduledTimeTo"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            Try
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdPUnlock'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        ' This column holds at most two characters on either database.
                        tmpSQL = "ALTER TABLE MLO003 ADD COLUMN OrdPUnlock TEXT(2);"
                    Else
                        ' The SQL Server form names the table as dbo.MLO003 without brackets,
                        ' which works because the name has no space.
                        tmpSQL = "ALTER TABLE dbo.MLO003 ADD OrdPUnlock [nvarchar](2);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' Salesmen.Inactive is a BIT column, like Elvomex.Inactive above.
            Try
                rowColumn = dtColumn.Select("TABLE_NAME = 'Salesmen' AND COLUMN_NAME = 'Inactive'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE Salesmen ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE dbo.Salesmen ADD Inactive [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' This Try holds OrhTempadrs, OrhUsenote, the MLO002A index replacement and
            ' Ordincdisc. A failure at any step skips every later step in the group.
            Try
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhTempadrs'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO002] ADD COLUMN OrhTempadrs MEMO;"
                    Else
                        tmpSQL = "ALTER TABLE dbo.[MLO002] ADD OrhTempadrs [ntext];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' OrhUsenote is added under the BIT pair of forms, and its result is replaced by
                ' the index test that follows.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhUsenote'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO002] ADD COLUMN OrhUsenote BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE [MLO002] ADD OrhUsenote [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' The condition is the mere presence of an index named PrimaryKey on MLO002A. Once
                ' it is dropped the name no longer appears, so the step runs only once per
                ' database. The replacement OrhnuminvKey is not UNIQUE, so several MLO002A rows
                ' may share one Orhnum/Orhnuminv pair.
                bMustChange = (dtIndex.Select("TABLE_NAME = 'MLO002A' AND INDEX_NAME = 'PrimaryKey'").Length > 0)
                ' Example: dtIndex lists PrimaryKey on MLO002A. The flag is True, the old index is
                ' dropped, and OrhnuminvKey is created on Orhnum and Orhnuminv.
                If bMustChange Then
                    ' The DROP statement is the same for both databases; only the CREATE differs.
                    ' The drop, the create and the Ordincdisc column below share one Try. An
                    ' exception at the drop therefore skips the other two for this run.
                    tmpSQL = "DROP INDEX PrimaryKey ON [MLO002A]"
                    BLLDF.ExecuteSQL(1, tmpSQL)
                    If g_nDatabaseType = 0 Then
                        ' Both branches list the columns in the same order, Orhnum then Orhnuminv.
                        ' The Access form just adds no index kind or placement clause.
                        tmpSQL = "CREATE INDEX OrhnuminvKey ON [MLO002A] ([Orhnum], [Orhnuminv]) "
                    Else
                        ' ON [PRIMARY] places the index in the primary filegroup. Access has no
                        ' filegroups, so its form omits the clause.
                        tmpSQL = "CREATE NONCLUSTERED INDEX OrhnuminvKey ON [MLO002A] ([Orhnum], [Orhnuminv]) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' Ordincdisc is assigned its own result, so the index test above does not decide
                ' whether this column is added.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Ordincdisc'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO003] ADD COLUMN Ordincdisc LONG;"
                    Else
                        tmpSQL = "ALTER TABLE [MLO003] ADD Ordincdisc [int];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' OrhSdate1 and OrhSdate2 are added as date columns to MLO002 and then to MLO002A,
            ' each with its own lookup.
            Try
                tmpTable = "MLO002"
                tmpField = "OrhSdate1"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002"
                tmpField = "OrhSdate2"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                'MLO002A
                tmpTable = "MLO002A"
                tmpField = "OrhSdate1"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002A"
                tmpField = "OrhSdate2"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhSuser1'")
                ' The set-only form lets a True from the OrhSdate2 check on MLO002A carry into
                ' this and the following three OrhSuser blocks.
                If rowColumn.Length <= 0 Then bMustChange = True
                ' Example: MLO002A lacks OrhSdate2 while all four OrhSuser columns exist. The flag
                ' enters as True, and each of the four OrhSuser ADDs is sent anyway.
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO002 ADD COLUMN OrhSuser1 TEXT(50);"
                    Else
                        tmpSQL = "ALTER TABLE MLO002 ADD [OrhSuser1] [nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'OrhSuser2'")
                If rowColumn.Length <= 0 Then bMustChange = True
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO002 ADD COLUMN OrhSuser2 TEXT(50);"
                    Else
                        tmpSQL = "ALTER TABLE MLO002 ADD [OrhSuser2] [nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhSuser1'")
                If rowColumn.Length <= 0 Then bMustChange = True
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO002A ADD COLUMN OrhSuser1 TEXT(50);"
                    Else
                        tmpSQL = "ALTER TABLE MLO002A ADD [OrhSuser1] [nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'OrhSuser2'")
                If rowColumn.Length <= 0 Then bMustChange = True
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLO002A ADD COLUMN OrhSuser2 TEXT(50);"
                    Else
                        tmpSQL = "ALTER TABLE MLO002A ADD [OrhSuser2] [nvarchar](50);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' The two e-mail columns go to MLC001 and MLS001, both 100 characters wide and sharing
            ' this Try.
            Try
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'eMailKunden'")
                ' The flag arrives here with whatever value the OrhSuser blocks left. A True there
                ' also runs both e-mail ADDs.
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "eMailKunden"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLC001 ADD COLUMN eMailKunden TEXT(100);"
                    Else
                        tmpSQL = "ALTER TABLE MLC001 ADD eMailKunden [NVARCHAR](100);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLS001' AND COLUMN_NAME = 'eMailLieferanten'")
                If rowColumn.Length <= 0 Then bMustChange = True
                tmpAction = "Adding Field"
                If bMustChange Then
                    tmpField = "eMailLieferanten"
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE MLS001 ADD COLUMN eMailLieferanten TEXT(100);"
                    Else
                        tmpSQL = "ALTER TABLE MLS001 ADD eMailLieferanten [NVARCHAR](100);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try


            'ADD Orhvertraulich
            Try
                ' Orhvertraulich is checked on MLO002 and MLO002A, each by its own lookup with an
                ' outright assignment.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhvertraulich'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO002] ADD COLUMN Orhvertraulich BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE [MLO002] ADD Orhvertraulich [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhvertraulich'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO002A] ADD COLUMN Orhvertraulich BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE [MLO002A] ADD Orhvertraulich [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' This block returns to the set-only form, so a missing Orhvertraulich on MLO002A
                ' also runs this ADD and the next one.
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Orddiscountitem'")
                If rowColumn.Length <= 0 Then bMustChange = True
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO003] ADD COLUMN Orddiscountitem BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE [MLO003] ADD Orddiscountitem [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                'ADD Orddiscountitemper Double
                rowColumn = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'Orddiscountitemper'")
                ' Orddiscountitemper is a floating-point column, Double or Float. Like
                ' Orddiscountitem, it follows the set-only form.
                If rowColumn.Length <= 0 Then bMustChange = True
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MLO003] ADD COLUMN Orddiscountitemper Double;"
                    Else
                        tmpSQL = "ALTER TABLE [MLO003] ADD Orddiscountitemper [Float];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' OrhPaymentDate is a date column on both MLO002 and MLO002A. The two statements share
            ' one Try.
            Try
                tmpTable = "MLO002"
                tmpField = "OrhPaymentDate"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002A"
                tmpField = "OrhPaymentDate"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' OrhNAKAEinstandpreis is a BIT flag added to MLO002 and MLO002A under the usual BIT
            ' pair of forms.
            Try
                tmpTable = "MLO002"
                tmpField = "OrhNAKAEinstandpreis"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002A"
                tmpField = "OrhNAKAEinstandpreis"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] BIT DEFAULT 0 NULL;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [bit] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' The reminder, notification and delivery-delay columns share one Try. A failure on
            ' any of the eight ADDs skips the ones after it.
            Try
                tmpTable = "MLO002"
                tmpField = "OrhReminder1"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002A"
                tmpField = "OrhReminder1"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                tmpTable = "MLO002"
                tmpField = "OrhReminder2"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002A"
                tmpField = "OrhReminder2"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                ' OrhNotification is a date column, like the two reminder columns above it.
                tmpTable = "MLO002"
                tmpField = "OrhNotification"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
                tmpTable = "MLO002A"
                tmpField = "OrhNotification"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                tmpTable = "MLO002"
                tmpField = "OrhLieferverzogerung"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If

                tmpTable = "MLO002A"
                tmpField = "OrhLieferverzogerung"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] DATE;"
                    Else
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [datetime];"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' tmpTable is set before the lookup because the ALTER statements below are built from
            ' it.
            Try
                tmpTable = "OrderDocuments"
                rowColumn = dtColumn.Select("TABLE_NAME = 'OrderDocuments' AND COLUMN_NAME = 'Comments'")
                If rowColumn.Length > 0 Then
                    nSize = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Only a Comments column of exactly 250 characters becomes unlimited text: MEMO on
                ' Access, nvarchar(MAX) on SQL Server. Any other reported length is left alone, so
                ' a column with a different size never triggers this step.
                bMustChange = (nSize = 250)
                If bMustChange Then
                    tmpAction = "Modify Field"
                    tmpField = "Comments"
                    If g_nDatabaseType = 0 Then
                        ' With tmpTable "OrderDocuments" and tmpField "Comments", the Access text
                        ' is ALTER TABLE [OrderDocuments] ALTER COLUMN [Comments] MEMO;.
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ALTER COLUMN [" + tmpField + "] MEMO;"
                    Else
                        ' nvarchar(MAX) is the SQL Server type for text without a fixed limit. It
                        ' is used here, while new unlimited columns elsewhere in this method use
                        ' ntext.
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ALTER COLUMN [" + tmpField + "] nvarchar(MAX);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' DocumentPathElvomex is a new 250-character text column on MoreDocuments. Its Try is
            ' its own.
            Try
                tmpTable = "MoreDocuments"
                tmpField = "DocumentPathElvomex"
                rowColumn = dtColumn.Select("TABLE_NAME = '" + tmpTable + "' AND COLUMN_NAME = '" + tmpField + "'")
                bMustChange = (rowColumn.Length <= 0)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD COLUMN [" + tmpField + "] TEXT(250);"
                    Else
                        ' 250 stays below the 255-character ceiling of an Access TEXT column.
                        tmpSQL = "ALTER TABLE [" + tmpTable + "] ADD [" + tmpField + "] [NVARCHAR](250);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' The Document check reads its length into the shared nSize before comparing it with
            ' 100.
            Try
                rowColumn = dtColumn.Select("TABLE_NAME = 'OrderDocuments' AND COLUMN_NAME = 'Document'")
                If rowColumn.Length > 0 Then
                    nSize = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' Only a Document column of exactly 100 characters is turned into unlimited text.
                ' A length of 99 or 101 leaves it unchanged.
                bMustChange = (nSize = 100)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [OrderDocuments] ALTER COLUMN [Document] MEMO;"
                    Else
                        tmpSQL = "ALTER TABLE [OrderDocuments] ALTER COLUMN [Document] [nvarchar](MAX);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' MoreDocuments.Filename is examined last. Its change to unlimited text has its own
            ' Try, like the other documents steps.
            Try
                rowColumn = dtColumn.Select("TABLE_NAME = 'MoreDocuments' AND COLUMN_NAME = 'Filename'")
                If rowColumn.Length > 0 Then
                    nSize = rowColumn(0).Item("CHARACTER_MAXIMUM_LENGTH")
                End If
                ' The rule is the same as for OrderDocuments.Document: only a Filename length of
                ' exactly 100 leads to the change.
                bMustChange = (nSize = 100)
                If bMustChange Then
                    If g_nDatabaseType = 0 Then
                        tmpSQL = "ALTER TABLE [MoreDocuments] ALTER COLUMN [Filename] MEMO;"
                    Else
                        tmpSQL = "ALTER TABLE [MoreDocuments] ALTER COLUMN [Filename] [nvarchar](MAX);"
                    End If
                    BLLDF.ExecuteSQL(1, tmpSQL)
                End If
            Catch ex As Exception
            End Try

            ' This is also reached when statements inside the inner Try blocks failed. True means
            ' no exception escaped the outer Try, not that every change was applied.
            Return True
        Catch exp As Exception
            ' Any exception raised outside the inner Try blocks lands here, and every later step
            ' is skipped. That includes an exception from Select, from a DBNull length, or one
            ' thrown by ExecuteSQL.
            Return False
        End Try

    End Function


End Class
