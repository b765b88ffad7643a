' Brings the salary database schema in line with what the rest of the program reads and writes. It
' adds, resizes, retypes or drops columns on either an MS Access database or a T-SQL database.
' Each CheckTblStruc function reads the shared dtTemp table, whose rows carry TABLE_NAME,
' COLUMN_NAME and size or type details, decides from it whether a change is due, and sends each
' ALTER TABLE through BLLDF.ExecuteSQL. g_nDatabaseType picks the Access or T-SQL form of every
' statement except the DROP COLUMN in CheckTblStruc2. ColumnMissing and AnyColumnMissing are the
' shared lookups; nothing here writes to dtTemp, so a column added during a run still reads as
' missing until dtTemp holds fresh rows.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DataBaseAccess
Imports ProjectDeclarations
Imports MivelorDeclarations

Partial Public Class ctsSalary

#Region "Create or Remove Table Structures"
  ''' <summary>
  ''' Adds four floating-point columns, ALV2_L, ALV2_B, AHV Freibetrag and NAHV Pflichtig, to
  ''' Transaction Header, H Transaction Header and H Transaction Header DeletedPeriod, handling the
  ''' three tables one after another by the same rules. It returns True only if all three pass
  ''' without an exception. Nothing here undoes statements already sent, so a failure on a later
  ''' table leaves the earlier tables changed.
  ''' </summary>
  Private Function CheckTblStruc17() As Boolean
    Try
      ' This is set before any work so that an exception caught below leaves the function
      ' returning False.
      CheckTblStruc17 = False

      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(17)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      ' strTableName feeds only ColumnMissing and AnyColumnMissing, while the SQL text below
      ' spells the table name out literally, so renaming the table means changing both.
      strTableName = "Transaction Header"
      ' Each of the four columns below is looked up on its own and added only when it is
      ' missing, so a table that already has some of them receives only the rest.
      rowT = dtTemp.Select("TABLE_NAME = 'Transaction Header' AND COLUMN_NAME = 'ALV2_L'")

      ' Example: a table listing ALV2_L and ALV2_B but not AHV Freibetrag gives one row from the
      ' Select, so the first test is False. AnyColumnMissing then returns True at AHV Freibetrag,
      ' the block runs, the two present columns are skipped by their guards, and only the two
      ' absent ones are added.
      bDoIt = (rowT.Length <= 0) OrElse AnyColumnMissing(strTableName, "ALV2_B", "AHV Freibetrag", "NAHV Pflichtig")
      If bDoIt Then
        strColumn = "ALV2_L"
        ' Access takes ADD COLUMN with DOUBLE, while the Else branch writes the T-SQL form ADD
        ' with [float]. Both give a double-precision column.
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD COLUMN" & " [ALV2_L] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD" & " [ALV2_L]" & " [float];"
        End If

        ' Each column is guarded again even inside the block, because adding a column that already
        ' exists makes the ALTER raise an error and would end the method in the Catch.
        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "ALV2_B"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD COLUMN" & " [ALV2_B] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD" & " [ALV2_B]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "AHV Freibetrag"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD COLUMN" & " [AHV Freibetrag] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD" & " [AHV Freibetrag]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "NAHV Pflichtig"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD COLUMN" & " [NAHV Pflichtig] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Header" & "]" & " ADD" & " [NAHV Pflichtig]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      ' The history table gets the same four columns by the same rules, decided from its own
      ' snapshot rows whatever happened to Transaction Header.
      strTableName = "H Transaction Header"
      rowT = dtTemp.Select("TABLE_NAME = 'H Transaction Header' AND COLUMN_NAME = 'ALV2_L'")

      bDoIt = (rowT.Length <= 0) OrElse AnyColumnMissing(strTableName, "ALV2_B", "AHV Freibetrag", "NAHV Pflichtig")
      If bDoIt Then
        strColumn = "ALV2_L"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD COLUMN" & " [ALV2_L] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD" & " [ALV2_L]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "ALV2_B"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD COLUMN" & " [ALV2_B] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD" & " [ALV2_B]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "AHV Freibetrag"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD COLUMN" & " [AHV Freibetrag] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD" & " [AHV Freibetrag]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "NAHV Pflichtig"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD COLUMN" & " [NAHV Pflichtig] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD" & " [NAHV Pflichtig]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "H Transaction Header DeletedPeriod"
      ' From here the table name is concatenated into both the filter and the SQL, so the lookup
      ' and the ALTER statements always name the same table.
      rowT = dtTemp.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = 'ALV2_L'")

      bDoIt = (rowT.Length <= 0) OrElse AnyColumnMissing(strTableName, "ALV2_B", "AHV Freibetrag", "NAHV Pflichtig")
      If bDoIt Then
        strColumn = "ALV2_L"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN" & " [ALV2_L] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD" & " [ALV2_L]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "ALV2_B"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN" & " [ALV2_B] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD" & " [ALV2_B]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "AHV Freibetrag"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN" & " [AHV Freibetrag] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD" & " [AHV Freibetrag]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "NAHV Pflichtig"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN" & " [NAHV Pflichtig] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD" & " [NAHV Pflichtig]" & " [float];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      ' This is reached only when all three tables went through without an exception.
      CheckTblStruc17 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds EmpPhone (20 characters) and EmpBank (30 characters) to Employee when the snapshot does
  ''' not list EmpPhone.
  ''' </summary>
  Private Function CheckTblStruc16() As Boolean
    Try
      CheckTblStruc16 = False

      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(16)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Employee"
      rowT = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpPhone'")

      ' Only EmpPhone is looked up. An Employee table that has EmpPhone is left alone whatever the
      ' state of EmpBank, and one without EmpPhone gets both ADD statements.
      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "EmpPhone"
        ' TEXT(n) on Access and [nvarchar](n) in T-SQL set the same maximum length in characters.
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Employee" & "]" & " ADD COLUMN [EmpPhone] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "Employee" & "]" & " ADD [EmpPhone] [nvarchar](20);"
        End If

        ' This runs without a ColumnMissing guard, unlike CheckTblStruc17, so bDoIt alone decides
        ' whether both statements are sent.
        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "EmpBank"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Employee" & "]" & " ADD COLUMN [EmpBank] TEXT(30);"
        Else
          strSQL = "ALTER TABLE [" & "Employee" & "]" & " ADD [EmpBank] [nvarchar](30);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc16 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds the UseSelectedPrinter flag to Report Names 1 when the snapshot lacks it.
  ''' </summary>
  Private Function CheckTblStruc15() As Boolean
    Try
      CheckTblStruc15 = False

      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(15)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Report Names 1"
      rowT = dtTemp.Select("TABLE_NAME = 'Report Names 1' AND COLUMN_NAME = 'UseSelectedPrinter'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "UseSelectedPrinter"
        ' The two dialects differ in nullability. The Access column is declared NULL, while the
        ' T-SQL one is NOT NULL, and SQL Server fills existing rows with the default 0 when such a
        ' column is added.
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Report Names 1" & "]" & " ADD COLUMN [UseSelectedPrinter] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & "Report Names 1" & "]" & " ADD [UseSelectedPrinter] [bit] NOT NULL DEFAULT 0;"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc15 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds a floating-point Percent column to KK and to BVG, each decided from its own snapshot
  ''' rows.
  ''' </summary>
  Private Function CheckTblStruc13() As Boolean
    Try
      CheckTblStruc13 = False

      Dim row As DataRow()
      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(13)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "KK"
      ' A table absent from dtTemp also yields no rows, so the ADD is still sent for it. If the
      ' table does not exist in the database, the ALTER throws and the function returns False.
      rowT = dtTemp.Select("TABLE_NAME = 'KK' AND COLUMN_NAME = 'Percent'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Percent"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "KK" & "]" & " ADD COLUMN [Percent] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "KK" & "]" & " ADD [Percent] [float];"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "BVG"
      ' BVG is tested on its own, so its column is added or skipped whatever the outcome for KK.
      rowT = dtTemp.Select("TABLE_NAME = 'BVG' AND COLUMN_NAME = 'Percent'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Percent"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "BVG" & "]" & " ADD COLUMN [Percent] DOUBLE;"
        Else
          strSQL = "ALTER TABLE [" & "BVG" & "]" & " ADD [Percent] [float];"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc13 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds Account and Opposite Account, each 20 characters of text, to Transaction Details, H
  ''' Transaction Details and H Transaction Details DeletedPeriod.
  ''' </summary>
  Private Function CheckTblStruc11() As Boolean
    Try
      CheckTblStruc11 = False

      Dim row As DataRow()
      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(11)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Transaction Details"
      rowT = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'Account'")

      ' Only Account is looked up for each table, and Opposite Account follows under the same
      ' test, so a table that already lists Account is skipped entirely.
      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Account"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Details" & "]" & " ADD COLUMN [Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Details" & "]" & " ADD [Account] [nvarchar](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Opposite Account"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Details" & "]" & " ADD COLUMN [Opposite Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Details" & "]" & " ADD [Opposite Account] [nvarchar](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "H Transaction Details"
      rowT = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'Account'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Account"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Details" & "]" & " ADD COLUMN [Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Details" & "]" & " ADD [Account] [nvarchar](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Opposite Account"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Details" & "]" & " ADD COLUMN [Opposite Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Details" & "]" & " ADD [Opposite Account] [nvarchar](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "H Transaction Details DeletedPeriod"
      rowT = dtTemp.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = 'Account'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Account"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN [Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD [Account] [nvarchar](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Opposite Account"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN [Opposite Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD [Opposite Account] [nvarchar](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc11 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds an integer Summary Nr column and a Deleted flag to H Transaction Header and to H
  ''' Transaction Header DeletedPeriod.
  ''' </summary>
  Private Function CheckTblStruc9() As Boolean
    Try
      CheckTblStruc9 = False

      Dim row As DataRow()
      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(9)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "H Transaction Header"
      rowT = dtTemp.Select("TABLE_NAME = 'H Transaction Header' AND COLUMN_NAME = 'Summary Nr'")

      ' Summary Nr and Deleted are tested separately, so either one can be added without the
      ' other.
      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Summary Nr"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          ' LONG in Access and [int] in T-SQL are both 32-bit integer types.
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD COLUMN [Summary Nr] LONG;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD [Summary Nr] [int];"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      rowT = dtTemp.Select("TABLE_NAME = 'H Transaction Header' AND COLUMN_NAME='Deleted'")
      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          ' This uses the same nullability split as the UseSelectedPrinter flag: NULL with default
          ' 0 on Access, NOT NULL with default 0 elsewhere.
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD COLUMN [Deleted] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Header" & "]" & " ADD [Deleted] [bit] NOT NULL DEFAULT 0;"
        End If
        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "H Transaction Header DeletedPeriod"
      rowT = dtTemp.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = 'Summary Nr'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "Summary Nr"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN [Summary Nr] LONG;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD [Summary Nr] [int];"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      rowT = dtTemp.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME='Deleted'")
      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN [Deleted] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD [Deleted] [bit] NOT NULL DEFAULT 0;"
        End If
        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc9 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds the BookCode flag to the three Transaction Details tables, each checked against the
  ''' snapshot on its own.
  ''' </summary>
  Private Function CheckTblStruc8() As Boolean
    Try
      CheckTblStruc8 = False

      Dim row As DataRow()
      Dim rowT As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(8)
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Transaction Details"
      rowT = dtTemp.Select("TABLE_NAME = 'Transaction Details' AND COLUMN_NAME = 'BookCode'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "BookCode"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Transaction Details" & "]" & " ADD COLUMN [BookCode] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & "Transaction Details" & "]" & " ADD [BookCode] [bit] NOT NULL DEFAULT 0;"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "H Transaction Details"
      rowT = dtTemp.Select("TABLE_NAME = 'H Transaction Details' AND COLUMN_NAME = 'BookCode'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "BookCode"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "H Transaction Details" & "]" & " ADD COLUMN [BookCode] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & "H Transaction Details" & "]" & " ADD [BookCode] [bit] NOT NULL DEFAULT 0;"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      strTableName = "H Transaction Details DeletedPeriod"
      rowT = dtTemp.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = 'BookCode'")

      bDoIt = (rowT.Length <= 0)
      If bDoIt Then
        strColumn = "BookCode"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD COLUMN [BookCode] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & strTableName & "]" & " ADD [BookCode] [bit] NOT NULL DEFAULT 0;"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc8 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Sets Employee.EmpPCNum to 40 characters whenever the snapshot reports any other length.
  ''' </summary>
  Private Function CheckTblStruc7() As Boolean
    Try
      CheckTblStruc7 = False

      Dim row As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(7)
      Dim nMaxLength As Integer
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Employee"
      row = dtTemp.Select("TABLE_NAME = 'Employee' AND COLUMN_NAME = 'EmpPCNum'")
      ' nMaxLength stays 0 when EmpPCNum is not listed. A DBNull length makes CInt throw, which
      ' sends the function to the Catch with False.
      If row.Length > 0 Then
        nMaxLength = CInt(row(0).Item("CHARACTER_MAXIMUM_LENGTH"))
      End If

      ' Example: a snapshot length of 30 gives 30 <> 40, so the ALTER runs, while 40 skips it. A
      ' length above 40 is also set to 40, and a column missing from the snapshot leaves 0 and
      ' likewise reaches the ALTER.
      bDoIt = (nMaxLength <> 40)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          ' ALTER COLUMN restates the whole column type, so both dialects give the full text type
          ' along with the new size.
          strSQL = "ALTER TABLE [" & "Employee" & "] " & "ALTER COLUMN [EmpPCNum]" & " TEXT(40);"
        Else
          strSQL = "ALTER TABLE [" & "Employee" & "] " & "ALTER COLUMN [EmpPCNum]" & " [NVARCHAR](40);"
        End If
        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc7 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Sets Salary Types.Account to 20 characters and Decimal Places to an integer type, each only
  ''' when the snapshot disagrees.
  ''' </summary>
  Private Function CheckTblStruc4() As Boolean
    Try
      CheckTblStruc4 = False

      Dim row As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(4)
      Dim nMaxLength As Integer
      Dim nDataType As Integer
      Dim strColumn As String
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Salary Types"
      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Account'")
      If row.Length > 0 Then
        nMaxLength = CInt(row(0).Item("CHARACTER_MAXIMUM_LENGTH"))
      End If

      ' Any length other than 20, including 0 for a column absent from the snapshot, triggers the
      ' ALTER; a length of 20 leaves the column alone.
      bDoIt = (nMaxLength <> 20)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Account] [NVARCHAR](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Decimal Places'")
      If row.Length > 0 Then
        ' DATA_TYPE is read as a number for the comparison with 3 below. nDataType stays 0 when
        ' Decimal Places is not listed.
        nDataType = CInt(row(0).Item("DATA_TYPE"))
      End If

      ' Any DATA_TYPE other than 3 triggers the change to LONG on Access or [int] elsewhere, and
      ' so does the 0 left by a missing row.
      bDoIt = (nDataType <> 3)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Decimal Places] LONG;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Decimal Places] [int];"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc4 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Widens the three Salary Types description columns to 100 characters, sets Account to 20
  ''' characters, and adds a six-character VatCode column when the snapshot lacks it.
  ''' </summary>
  Private Function CheckTblStruc3() As Boolean
    Try
      CheckTblStruc3 = False

      Dim row As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(3)
      Dim nMaxLenghtsDesc1 As Integer
      Dim nMaxLenghtsDesc2 As Integer
      Dim nMaxLenghtsDesc3 As Integer
      Dim nMaxLenghtsAccount As Integer
      Dim strSQL As String
      Dim strTableName As String

      strTableName = "Salary Types"
      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Description 1'")
      ' All four lengths are read before any ALTER runs, and each keeps 0 when its column is not
      ' listed.
      If row.Length > 0 Then
        nMaxLenghtsDesc1 = CInt(row(0).Item("CHARACTER_MAXIMUM_LENGTH"))
      End If
      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Description 2'")
      If row.Length > 0 Then
        nMaxLenghtsDesc2 = CInt(row(0).Item("CHARACTER_MAXIMUM_LENGTH"))
      End If
      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Description 3'")
      If row.Length > 0 Then
        nMaxLenghtsDesc3 = CInt(row(0).Item("CHARACTER_MAXIMUM_LENGTH"))
      End If
      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Account'")
      If row.Length > 0 Then
        nMaxLenghtsAccount = CInt(row(0).Item("CHARACTER_MAXIMUM_LENGTH"))
      End If

      ' Example: Description 1 at 50 gives 50 <> 100 and is widened, while at 100 nothing is sent.
      ' The four checks are independent, so one ALTER can run while the others are skipped.
      bDoIt = (nMaxLenghtsDesc1 <> 100)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Description 1] TEXT(100);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Description 1] [NVARCHAR](100);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      bDoIt = (nMaxLenghtsDesc2 <> 100)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Description 2] TEXT(100);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Description 2] [NVARCHAR](100);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      bDoIt = (nMaxLenghtsDesc3 <> 100)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Description 3] TEXT(100);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Description 3] [NVARCHAR](100);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      ' Account gets the same 20-character target that CheckTblStruc4 applies, so the two
      ' functions agree on its size whichever runs.
      bDoIt = (nMaxLenghtsAccount <> 20)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Account] TEXT(20);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ALTER COLUMN [Account] [NVARCHAR](20);"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'VatCode'")
      ' VatCode is an ADD, so it depends on whether the column is listed rather than on its
      ' length.
      bDoIt = (row.Length <= 0)
      If bDoIt Then
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [VatCode] TEXT(6) ;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [VatCode] [NVARCHAR](6) ;"
        End If

        BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
      End If

      CheckTblStruc3 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Adds eleven newer columns to Salary Types and drops fourteen older ones. Each column is
  ''' added only while absent from the snapshot and dropped only while listed in it.
  ''' </summary>
  Private Function CheckTblStruc2() As Boolean
    ' The array is sized 14 so that indices 1 to 14 hold the old column names; index 0 is never
    ' set or read.
    Dim oColumnsNames(14) As String
    Try
      ' The result stays False until the last step, so an exception at any of the many ALTERs
      ' returns False with the earlier changes already applied.
      CheckTblStruc2 = False
      Dim row As DataRow()
      Dim bDoIt As Boolean
      Dim nVersion As String = CStr(2)
      Dim strSQL As String
      Dim strTableName As String
      Dim nIndex As Integer

      oColumnsNames(1) = "BRT"
      oColumnsNames(2) = "BRT Add"
      oColumnsNames(3) = "AHV Add"
      oColumnsNames(4) = "ALV Add"
      oColumnsNames(5) = "SUVA Add"
      oColumnsNames(6) = "BVG Add"
      oColumnsNames(7) = "WHT Add"
      oColumnsNames(8) = "KK Add"
      oColumnsNames(9) = "Call"
      oColumnsNames(10) = "Amount"
      oColumnsNames(11) = "Value"
      oColumnsNames(12) = "Position"
      oColumnsNames(13) = "Included"
      oColumnsNames(14) = "Estimate"


      ' The block runs while any of the eleven newer columns is missing from the snapshot or any
      ' of the fourteen older columns is still listed. Each ADD runs only for a missing column.
      row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = 'Grouping'")
      ' Grouping is looked up directly and the other ten newer columns through AnyColumnMissing,
      ' which stops at the first one it finds missing.
      bDoIt = (row.Length <= 0) OrElse AnyColumnMissing("Salary Types", "Type", "Type 1", "Type 2", "Change Sign", "Show in Report", "Show Amount", "Date Entered", "Entered By", "Date Updated", "Updated By")
      For nIndex = 1 To 14
        ' Not ColumnMissing is True while an old column is still listed. Example: with all eleven
        ' newer columns present and only Estimate still listed, the earlier test gives False and
        ' index 14 turns bDoIt True. Every ADD is then skipped and only the drop loop does work.
        bDoIt = bDoIt OrElse Not ColumnMissing("Salary Types", oColumnsNames(nIndex))
      Next nIndex
      If bDoIt Then
        Dim strColumn As String
        ' This name serves only the ColumnMissing guards; the SQL strings spell Salary Types out
        ' literally.
        strTableName = "Salary Types"

        strColumn = "Grouping"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Grouping] LONG;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Grouping] [int];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)

        strColumn = "Type"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Type] LONG;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Type] [int];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)

        strColumn = "Type 1"

        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Type 1] LONG;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Type 1] [int];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)

        strColumn = "Type 2"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Type 2] LONG;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Type 2] [int];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Change Sign"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          ' Change Sign is added as a bit with no default or nullability clause, unlike Show in
          ' Report and Show Amount below.
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Change Sign] BIT;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Change Sign] [bit];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Show in Report"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Show in Report] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Show in Report] [bit] NOT NULL DEFAULT 0;"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Show Amount"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Show Amount] BIT DEFAULT 0 NULL;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Show Amount] [bit] NOT NULL DEFAULT 0;"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)

        strColumn = "Date Entered"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          ' Date Entered and Date Updated are DATETIME on Access and [datetime] in T-SQL, while
          ' Entered By and Updated By are 10-character text.
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Date Entered] DATETIME;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Date Entered] [datetime];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Entered By"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Entered By] TEXT(10);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Entered By] [nvarchar](10);"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Date Updated"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Date Updated] DATETIME;"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Date Updated] [datetime];"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        strColumn = "Updated By"
        If (g_nDatabaseType = DatabaseTypeEnum.DBTYP_MSACCESS) Then
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD COLUMN [Updated By] TEXT(10);"
        Else
          strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " ADD [Updated By] [nvarchar](10);"
        End If

        If ColumnMissing(strTableName, strColumn) Then BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
        ' This loop runs after all the ADD statements. Each old column is dropped only while the
        ' snapshot lists it, and one DROP COLUMN string serves both database types, since Access
        ' and T-SQL share that syntax.
        For nIndex = 1 To 14
          ' This is the same test as Not ColumnMissing, written out inline.
          row = dtTemp.Select("TABLE_NAME = 'Salary Types' AND COLUMN_NAME = '" & oColumnsNames(nIndex) & "'")
          If row.Length > 0 Then
            strColumn = oColumnsNames(nIndex)

            strSQL = "ALTER TABLE [" & "Salary Types" & "]" & " DROP COLUMN [" & oColumnsNames(nIndex) & "];"

            BLLDF.ExecuteSQL(SQLQueryType.NoSelect, strSQL)
          End If

        Next nIndex
      End If

      oColumnsNames = Nothing

      CheckTblStruc2 = True
    Catch ex As Exception

    End Try
  End Function

  ''' <summary>
  ''' Filters dtTemp with DataTable.Select on exact TABLE_NAME and COLUMN_NAME values and returns
  ''' True when no row matches. The answer comes only from the snapshot, so it ignores any ALTER
  ''' sent since dtTemp was filled. Example: ColumnMissing("KK", "Percent") stays True until dtTemp
  ''' holds a row with those two values.
  ''' </summary>
  Private Function ColumnMissing(ByVal strTableName As String, ByVal strColumn As String) As Boolean
    Return (dtTemp.Select("TABLE_NAME = '" & strTableName & "' AND COLUMN_NAME = '" & strColumn & "'").Length <= 0)
  End Function

  ''' <summary>
  ''' Returns True at the first name that ColumnMissing reports absent, and False when every name is
  ''' listed or when no names are passed. Example: if Salary Types lists Type but not Type 1, the
  ''' call from CheckTblStruc2 returns True on its second name without checking the rest.
  ''' </summary>
  Private Function AnyColumnMissing(ByVal strTableName As String, ByVal ParamArray oColumns() As String) As Boolean
    For Each strName As String In oColumns
      If ColumnMissing(strTableName, strName) Then Return True
    Next
    Return False
  End Function

#End Region
End Class
