' Converts flag columns in existing database tables to bit columns that default to 0, one step per
' method. Each CheckNN method looks up one table in the class-level column catalogue dtColumn and
' reads the DATA_TYPE of a single marker column. When that value is not 11, it sends one ALTER
' TABLE statement per flag column through BLLDF.ExecuteSQL, and g_nDatabaseType picks which SQL
' form is built. dtColumn must already hold rows with TABLE_NAME, COLUMN_NAME and DATA_TYPE before
' any step runs; no method in this file reads anything another one writes. Each method returns
' True only when its whole body finishes without an exception.
Option Strict Off
Option Explicit On

Imports vallaTro
Imports System.Data.SqlClient
Imports quanoNex.clsFunctions
Imports calsaVel.clsMessages

Partial Public Class ctsOrder

#Region "Check Tables 101 -"
  'Check table Deliveries, Packings
  Private Function Check32() As Boolean

    ' Starts at 0. If the table exists but the marker column has no row in dtColumn, 0 is compared
    ' with 11 and the ALTER statements run.
    Dim nDataType As Integer

    ' Holds the rows returned by DataTable.Select, which is an empty array when nothing matches.
    ' The same variable is used first for the table test and then for the column lookup.
    Dim aColumnValue() As DataRow
    Dim sErrorMessage As String = String.Empty

    ' sVersion, sTableName and sColumnName are assigned before each step only so that the trace
    ' message in the Catch can name the step that was in progress.
    Dim sVersion As String = String.Empty
    Dim sTableName As String = String.Empty
    Dim sColumnName As String = String.Empty
    ' Rebuilt from the same template before every ExecuteSQL call; only the table and column names
    ' inside the brackets change.
    Dim stSQL As String = ""

    Dim dv As DataView = Nothing

    ' A single Try covers every lookup and statement. The first exception skips all later
    ' statements, but ALTERs already sent stay applied, and the function then returns False.
    Try
      sVersion = "32"
      sTableName = "Deliveries"

      ' Tests whether dtColumn lists the table at all. If dtColumn was never filled, this finds
      ' nothing and Deliveries is left untouched.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'Deliveries'")
      ' A missing Deliveries table skips both of its columns, and execution carries on with
      ' Packing.
      If aColumnValue.Length > 0 Then
        aColumnValue = dtColumn.Select("TABLE_NAME = 'Deliveries' AND COLUMN_NAME = 'bLastInv'")
        If aColumnValue.Length > 0 Then
          ' Only the first matching row is read. CInt throws on DBNull or on a non-numeric value,
          ' which ends the method in the Catch.
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' Only bLastInv's type is checked; bSelected is altered along with it and has no check of
        ' its own. Example: DATA_TYPE 11 sends no statements, while DATA_TYPE 0 (or a missing row)
        ' sends two ALTERs. dtColumn is not updated afterwards, so it still shows the old type.
        If (nDataType <> 11) Then

          sColumnName = "bLastInv"

          ' Builds a single statement that sets the type, a default of 0 and nullability in one
          ' ALTER COLUMN.
          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            ' Sends two statements in one string, separated by a semicolon. The first changes the
            ' column to bit NOT NULL, and the second adds an unnamed default constraint of 0.
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"
          End If

          ' The return value is not used; only an exception stops the sequence of statements.
          Call BLLDF.ExecuteSQL(1, stSQL)

          ' Same template for the second column of the same table, run under the bLastInv
          ' decision.
          sColumnName = "bSelected"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"
          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

        End If

      End If

      'end Table Deliveries

      'Check table Packings
      sTableName = "Packing"
      ' Packing is checked whatever happened with Deliveries. The filter uses the singular name
      ' Packing, which must match how the catalogue spells it.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'Packing'")
      If aColumnValue.Length > 0 Then
        ' Same marker column as for Deliveries, but looked up under TABLE_NAME Packing.
        aColumnValue = dtColumn.Select("TABLE_NAME = 'Packing' AND COLUMN_NAME = 'bLastInv'")
        If aColumnValue.Length > 0 Then
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' Same rule as for Deliveries: a bLastInv type other than 11 alters both bLastInv and
        ' bSelected.
        If (nDataType <> 11) Then

          sColumnName = "bLastInv"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Runs the bLastInv statement for Packing; a failure here jumps to the Catch before
          ' bSelected is touched.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "bSelected"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If
          ' The last statement of this step. Reaching the line after it means both tables were
          ' handled without an exception.
          Call BLLDF.ExecuteSQL(1, stSQL)
        End If

      End If

      'end Table Packings

      Check32 = True

    Catch ex As Exception
      ' The message carries whatever table and column were last assigned, for example "Check32
      ' failed on Packing.bLastInv: ...". The result stays False because Check32 is set to True
      ' only at the end of the Try.
      System.Diagnostics.Trace.TraceError("Check" & sVersion & " failed on " & sTableName & "." & sColumnName & ": " & ex.Message)
    End Try

  End Function

  'Check table MLC001 --------------------------
  Private Function Check33() As Boolean

    ' Same lookup scheme as Check32, applied to the single table MLC001.
    Dim nDataType As Integer

    Dim aColumnValue() As DataRow
    Dim sErrorMessage As String = String.Empty

    ' These names are set, but the Catch below is empty, so a failure is neither logged nor
    ' reported except through the False result.
    Dim sVersion As String = String.Empty
    Dim sTableName As String = String.Empty
    Dim sColumnName As String = String.Empty
    Dim stSQL As String = ""

    Dim dv As DataView = Nothing

    Try
      sVersion = "33"

      sTableName = "MLC001"
      ' If MLC001 is absent from dtColumn, no statement is sent and the method still returns True.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'MLC001'")
      If aColumnValue.Length > 0 Then
        aColumnValue = dtColumn.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusremind'")
        If aColumnValue.Length > 0 Then
          ' A DBNull or non-numeric DATA_TYPE throws here and ends the method with False.
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' Cusremind is both the marker and the only column converted in this step.
        If (nDataType <> 11) Then

          sColumnName = "Cusremind"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"
          End If

          ' Exactly one ALTER statement is sent in this step, and only when the type differs from
          ' 11.
          Call BLLDF.ExecuteSQL(1, stSQL)
        End If

      End If

      ' True covers three outcomes: the table was absent, the type was already 11, or the ALTER
      ' succeeded.
      Check33 = True

    Catch ex As Exception

    End Try

  End Function

  'Check table MLG004
  Private Function Check34() As Boolean

    ' Stays 0 when Vatinclu has no row, which makes the 11 test true and runs all three
    ' statements.
    Dim nDataType As Integer

    Dim aColumnValue() As DataRow
    Dim sErrorMessage As String = String.Empty

    Dim sVersion As String = String.Empty
    Dim sTableName As String = String.Empty
    Dim sColumnName As String = String.Empty
    Dim stSQL As String = ""

    Dim dv As DataView = Nothing

    Try
      sVersion = "34"

      sTableName = "MLG004"
      ' Checks MLG004 the same way; an absent table skips the whole step.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'MLG004'")
      If aColumnValue.Length > 0 Then
        aColumnValue = dtColumn.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatinclu'")
        If aColumnValue.Length > 0 Then
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' Vatinclu alone decides, and Vatdeduct and Vatinvest follow it. Example: Vatinclu with
        ' DATA_TYPE 11 leaves all three columns as they are, even if the other two have a
        ' different type.
        If (nDataType <> 11) Then

          sColumnName = "Vatinclu"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' The first of three statements. If it throws, Vatdeduct and Vatinvest are not altered.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Vatdeduct"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Runs only after the Vatinclu statement succeeded.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Vatinvest"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' The last column of this table; reaching the line after it means all three ALTERs
          ' succeeded.
          Call BLLDF.ExecuteSQL(1, stSQL)

        End If

      End If

      ' Also True when MLG004 is missing or Vatinclu is already of type 11.
      Check34 = True

    Catch ex As Exception

    End Try

  End Function

  'Check table MLO002 ----------------------------
  Private Function Check35() As Boolean

    ' Defaults to 0, so a missing Orhusestockaccount row leads to all ten statements being sent.
    Dim nDataType As Integer

    Dim aColumnValue() As DataRow
    Dim sErrorMessage As String = String.Empty

    Dim sVersion As String = String.Empty
    Dim sTableName As String = String.Empty
    Dim sColumnName As String = String.Empty
    Dim stSQL As String = ""

    Dim dv As DataView = Nothing

    Try
      sVersion = "35"

      sTableName = "MLO002"
      ' Checks MLO002. Check36 runs the same column list against MLO002A with its own lookup, so
      ' the two tables are decided independently.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'MLO002'")
      If aColumnValue.Length > 0 Then
        aColumnValue = dtColumn.Select("TABLE_NAME = 'MLO002' AND COLUMN_NAME = 'Orhusestockaccount'")
        If aColumnValue.Length > 0 Then
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' Orhusestockaccount is the only column whose type is read. When it is not 11, ten columns
        ' are altered one after another, in the order written here.
        If (nDataType <> 11) Then

          sColumnName = "Orhusestockaccount"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Each following statement runs only if every earlier one in this block succeeded. A
          ' failure on, say, Orhopen leaves Orhclose and Orhsplitinv unchanged while the first
          ' seven stay altered.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhvatinclu"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhvatinclu1"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhvatinclu2"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Orhvatinclu, Orhvatinclu1 and Orhvatinclu2 each get their own statement; none of them
          ' is checked separately.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhbesrprinted"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhpartialinv"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' The sixth of the ten statements, sent after the Orhbesrprinted conversion.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "OrhcusnumOK"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhopen"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Orhopen and Orhclose are converted in separate statements, so one can succeed while
          ' the other fails.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhclose"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhsplitinv"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' The tenth and last statement for MLO002.
          Call BLLDF.ExecuteSQL(1, stSQL)

        End If

      End If

      ' Reached only if every statement in the block succeeded, or if none was needed.
      Check35 = True

    Catch ex As Exception

    End Try

  End Function

  'Check table MLO002A
  Private Function Check36() As Boolean

    ' Same default-to-0 rule as in Check35, applied to the MLO002A lookup.
    Dim nDataType As Integer

    Dim aColumnValue() As DataRow
    Dim sErrorMessage As String = String.Empty

    Dim sVersion As String = String.Empty
    Dim sTableName As String = String.Empty
    Dim sColumnName As String = String.Empty
    Dim stSQL As String = ""

    Dim dv As DataView = Nothing

    Try
      sVersion = "36"

      sTableName = "MLO002A"
      ' The filter string and sTableName both name MLO002A and must be changed together.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'MLO002A'")
      If aColumnValue.Length > 0 Then
        aColumnValue = dtColumn.Select("TABLE_NAME = 'MLO002A' AND COLUMN_NAME = 'Orhusestockaccount'")
        If aColumnValue.Length > 0 Then
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' Same ten-column list and order as Check35; only Orhusestockaccount's type in MLO002A
        ' decides.
        If (nDataType <> 11) Then

          sColumnName = "Orhusestockaccount"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' An exception in any of the following statements ends the step and leaves the remaining
          ' columns of MLO002A unchanged.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhvatinclu"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhvatinclu1"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhvatinclu2"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhbesrprinted"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' The fifth of ten statements for MLO002A, mirroring the MLO002 sequence.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhpartialinv"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "OrhcusnumOK"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhopen"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhclose"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Orhsplitinv"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Last statement of this step; reaching the line after it means all ten ALTERs
          ' succeeded.
          Call BLLDF.ExecuteSQL(1, stSQL)

        End If

      End If

      ' True also when MLO002A is absent from dtColumn or its marker column already has type 11.
      Check36 = True

    Catch ex As Exception

    End Try

  End Function

  'Check table MLO003
  Private Function Check37() As Boolean

    ' Remains 0 when OrdartnumOK has no row, which triggers all five statements.
    Dim nDataType As Integer

    Dim aColumnValue() As DataRow
    Dim sErrorMessage As String = String.Empty

    Dim sVersion As String = String.Empty
    Dim sTableName As String = String.Empty
    Dim sColumnName As String = String.Empty
    Dim stSQL As String = ""

    Dim dv As DataView = Nothing

    Try
      sVersion = "37"

      sTableName = "MLO003"
      ' Checks MLO003; an absent table skips the step and still returns True.
      aColumnValue = dtColumn.Select("TABLE_NAME = 'MLO003'")
      If aColumnValue.Length > 0 Then
        aColumnValue = dtColumn.Select("TABLE_NAME = 'MLO003' AND COLUMN_NAME = 'OrdartnumOK'")
        If aColumnValue.Length > 0 Then
          nDataType = CInt(aColumnValue(0)("DATA_TYPE"))
        End If

        ' OrdartnumOK decides for five columns: OrdartnumOK, Ordartmemoprint, Ordfreetext,
        ' Ordvatinclu and Ordoption, altered in that order.
        If (nDataType <> 11) Then

          sColumnName = "OrdartnumOK"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Ordartmemoprint"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Runs only after the OrdartnumOK statement succeeded.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Ordfreetext"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' Ordfreetext is converted to bit like the others; this step does not check its current
          ' type.
          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Ordvatinclu"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          Call BLLDF.ExecuteSQL(1, stSQL)

          sColumnName = "Ordoption"

          If g_nDatabaseType = 0 Then 'SQL SERVER
            stSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "BIT DEFAULT 0 NULL;"
          ElseIf g_nDatabaseType = 1 Then 'ORACLE
            stSQL = "ALTER TABLE dbo.[" & sTableName & "] ALTER COLUMN [" & sColumnName & "] " & "[bit] NOT NULL; ALTER TABLE dbo.[" & sTableName & "] ADD DEFAULT 0 FOR [" & sColumnName & "];"

          End If

          ' The fifth and last statement for MLO003; any earlier failure skips it.
          Call BLLDF.ExecuteSQL(1, stSQL)

        End If

      End If

      ' Set only at the end of the Try; an exception anywhere above leaves the result False with
      ' nothing logged.
      Check37 = True

    Catch ex As Exception

    End Try

  End Function

#End Region 'Check tables 101 -

#Region "Check Tables 201 - "

#End Region

End Class
