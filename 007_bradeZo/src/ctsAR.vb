' Brings an accounts-receivable company database up to a newer schema and repairs stored data, one
' named step at a time. The caller sets the old and current version strings, a column schema table
' through dtColumn and an index schema table through dtIndex, and the currency and rounding
' properties. It then calls RunTableStructure with names, which GetStructureName supplies by
' index, and RunTableStructure dispatches to a private step method. Each step looks tables,
' columns and indexes up in those schema tables, builds Access-syntax or SQL Server-syntax DDL
' according to the database type given to the constructor, and runs it through the shared
' DatabaseFunctionBL object. AutoCorrectPayVATA follows a longer path: Step1 copies affected
' postings into a work table, and Step2 walks it, recomputing VAT rows in MLD005 and then the
' linked booking rows in MLG005 and MLG005T. Most steps catch their own exceptions and report
' False, so one failed statement does not stop the steps that follow.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports vallaTro
Imports fennoNex
Imports melraNo.innGlobal
Imports calsaVel

''' <summary>
''' Holds the context for one database's upgrade: the helper objects, the database type, the two
''' version strings and the two schema snapshots. Every step reads these shared fields, so all
''' setters must be called before the first RunTableStructure or RunTableStructureAlways call.
''' </summary>
Public Class ctsAR
    ''' <summary>
    ''' Runs every statement and query in this class. The integer passed first on each call is
    ''' handed through unchanged; most steps pass 1, while Check41 and part of Check42 pass 0.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    ''' <summary>
    ''' Supplies the rounding helpers ReturnRoundedNum and ReturnRoundedNum1 used in the VAT
    ''' corrections, and the GetCTF/SaveCTF counter storage used by GetTranCounter.
    ''' </summary>
    Private g_DatafunctionsDB As quanoNex.DataFunctionsDB = Nothing
    ''' <summary>
    ''' Used only for GetValue1, which turns stored column text into the numbers CheckMLD005
    ''' compares and multiplies.
    ''' </summary>
    Private g_Datafunctions As quanoNex.DataFunctions = Nothing

    Private innCompanyConString As DbCompanyHelperDA = New DbCompanyHelperDA()
    Private innTemporaryConString As DbTempHelperDA = New DbTempHelperDA()

    ''' <summary>
    ''' Chooses the SQL dialect of each statement: 0 builds Access-syntax DDL (ADD COLUMN, TEXT,
    ''' LONG, # date literals), and any other value builds SQL Server syntax (NVARCHAR, INT, dbo.,
    ''' CONVERT). Check36, Check37, CheckReportNames and the CusLinkDB additions test for 1
    ''' explicitly, so a value other than 0 or 1 leaves their statement empty there.
    ''' </summary>
    Private g_nDatabaseType As Short
    Private OLEDBConn1 As OleDbConnection

    ''' <summary>
    ''' Index schema rows with TABLE_NAME, INDEX_NAME and COLUMN_NAME, filled through the dtIndex
    ''' setter. Check11, Check14, Check43, Check45 and Check48 query it with DataTable.Select.
    ''' </summary>
    Private SchemaTable As DataTable
    ''' <summary>
    ''' Column schema rows with TABLE_NAME, COLUMN_NAME and CHARACTER_MAXIMUM_LENGTH, filled through
    ''' the dtColumn setter. Nothing in this class refreshes it, so a column added by one step stays
    ''' invisible to later steps in the same run. If it is Nothing, each Select throws and the step
    ''' reports False.
    ''' </summary>
    Private dtTemp As DataTable
    ''' <summary>
    ''' Written into empty Cuscurrency and Debcurrency columns by Check1 and Check2, and used by
    ''' CheckMLD005 when a row's Debcurrency1 is empty. Single quotes in it are doubled before it
    ''' goes into SQL.
    ''' </summary>
    Private CompanyCurrency1 As String
    ''' <summary>
    ''' Passed with DecimalDigits1 to ReturnRoundedNum1 whenever an amount is converted into company
    ''' currency.
    ''' </summary>
    Private CompanyFormat1 As Integer
    Private DecimalDigits1 As Integer

    ''' <summary>
    ''' Compared with OldVer1 through OldVersionIsLower to decide whether the version-gated steps
    ''' run.
    ''' </summary>
    Private CurVer1 As String
    ''' <summary>
    ''' Besides the comparison, its first four characters gate Check9: Val(Left("2.9.1", 4)) is
    ''' Val("2.9.") = 2.9, below 3, so Check9 runs; "3.0.0" gives 3 and "10.2" gives 10.2, so it
    ''' does not.
    ''' </summary>
    Private OldVer1 As String

    Public WriteOnly Property OldVersion() As String
        Set(ByVal Value As String)
            OldVer1 = Value
        End Set
    End Property

    Public WriteOnly Property CurVersion() As String
        Set(ByVal Value As String)
            CurVer1 = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter names are crossed with the fields: dtIndex fills SchemaTable, which the index
    ''' checks read, and dtColumn fills dtTemp, which the column checks read.
    ''' </summary>
    Public WriteOnly Property dtIndex() As DataTable
        Set(ByVal Value As DataTable)
            SchemaTable = Value
        End Set
    End Property

    ''' <summary>
    ''' Must hold the column rows, because every "does this column exist" test in the steps reads
    ''' dtTemp.
    ''' </summary>
    Public WriteOnly Property dtColumn() As DataTable
        Set(ByVal Value As DataTable)
            dtTemp = Value
        End Set
    End Property

    Dim bAddText As Boolean

    ''' <summary>
    ''' Stores the database type and the three helpers without checking them; a Nothing helper only
    ''' surfaces when a step first calls it, inside that step's Try, so the step returns False.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL, ByVal g_DatafunctionsDB1 As quanoNex.DataFunctionsDB, ByVal g_Datafunctions1 As quanoNex.DataFunctions)

        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
        g_DatafunctionsDB = g_DatafunctionsDB1
        g_Datafunctions = g_Datafunctions1

    End Sub

    ''' <summary>
    ''' Filled from CreateutField.GetSQLFields in Check8 and handed to BLLDF.AddData; being a class
    ''' field, it is reset to Nothing before each fill so no earlier field list is reused.
    ''' </summary>
    Private arrField() As utField
    Private arrWhere() As utField

    ''' <summary>
    ''' Receives the MLG004 VAT category row inside CheckMLD005.
    ''' </summary>
    Private rsV As DataView
    ''' <summary>
    ''' Shared by CheckMLD005, CorrectMLG005 and CorrectMLG005T; each reassigns it from a fresh
    ''' query before reading, so its value never carries meaning from one call into another.
    ''' </summary>
    Private rsD As DataView
    Private rsGT As DataView
    Private rsG As DataView

    ''' <summary>
    ''' Runs the steps that are not gated by OldVersionIsLower, in a fixed order. Each result is
    ''' assigned to bCheck1 and then overwritten, so a False from one step does not stop the next;
    ''' only an exception escaping a step ends the sequence, silently.
    ''' </summary>
    Public Sub RunTableStructureAlways()

        Try
            Dim bCheck1 As Boolean

            ' Check8 runs first and on every call, whatever the two versions are.
            bCheck1 = Check8()

            ' Same gate RunTableStructure applies to Check9: only databases whose old version's
            ' leading number is below 3 lose their ARR codes.
            If Val(Left(OldVer1, 4)) < 3 Then
                bCheck1 = Check9()
            End If

            ' Check32 only touches rows whose Debvatseq is empty or 0, so running it on every call
            ' changes nothing once those rows are filled.
            bCheck1 = Check32()
            ' Adds or widens MLB002 user columns; each change is skipped when the column schema
            ' already shows it.
            bCheck1 = CheckMLB002()

            ' Probes the two report tables by querying each column and adds what the query cannot
            ' read.
            bCheck1 = CheckReportNames()

            Exit Sub
        Catch excpt As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Untyped property: under Option Strict Off the Object value is converted to String when
    ''' stored.
    ''' </summary>
    Public WriteOnly Property CompanyCurrency()
        Set(ByVal Value)
            CompanyCurrency1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored into an Integer, so a value that cannot convert to a number throws at assignment.
    ''' </summary>
    Public WriteOnly Property CompanyFormat()
        Set(ByVal Value)
            CompanyFormat1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of decimals passed to ReturnRoundedNum1 with CompanyFormat1; converted to Integer
    ''' when stored.
    ''' </summary>
    Public WriteOnly Property DecimalDigits()
        Set(ByVal Value)
            DecimalDigits1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps an index 0 to 48 to a step name for RunTableStructure. The order here, not the numeric
    ''' suffix, decides the sequence: index 0 is Check11 and index 3 is Check1. An index outside 0
    ''' to 48 returns an empty string, which RunTableStructure answers with True without running
    ''' anything.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String
        Dim sName As String = ""
        Try
            Select Case nIndex
                Case 0
                    ' Index 0 checks the DebvoucherKey index on MLD005 before any column work
                    ' begins.
                    sName = "Check11"
                Case 1
                    ' Index 1 adds DebTranNr1 and DebTranNr2 to MLD005; later steps such as
                    ' Check45, Check48 and AutoCorrectPayVATA read or index those columns.
                    sName = "Check14"
                Case 2
                    ' Index 2 adds Vatdate2 and Vatpercent2 to MLG004, which Step1 and CheckMLD005
                    ' read when AutoCorrectPayVATA runs at index 30.
                    sName = "Check21"
                Case 3
                    sName = "Check1"
                Case 4
                    ' Index 4 adds Debvatp, Debamount1, Debvatamount1, Debgoods1 and the currency
                    ' columns that the VAT correction at index 30 reads and writes.
                    sName = "Check2"
                Case 5
                    sName = "Check3"
                Case 6
                    sName = "Check4"
                Case 7
                    sName = "Check5"
                Case 8
                    sName = "Check6"
                Case 9
                    sName = "Check7"
                Case 10
                    sName = "Check10"
                Case 11
                    sName = "Check15"
                Case 12
                    sName = "Check16"
                Case 13
                    sName = "Check17"
                Case 14
                    sName = "Check18"
                Case 15
                    sName = "Check19"
                Case 16
                    sName = "Check20"
                Case 17
                    sName = "Check22"
                Case 18
                    sName = "Check23"
                Case 19
                    ' Index 19 backfills Bkgvoucher1 in MLG005 and MLG005T; the booking correctors
                    ' at index 30 filter on that column.
                    sName = "Check24"
                Case 20
                    sName = "Check25"
                Case 21
                    sName = "Check26"
                Case 22
                    sName = "Check27"
                Case 23
                    sName = "Check28"
                Case 24
                    sName = "Check29"
                Case 25
                    sName = "Check30"
                Case 26
                    sName = "Check33"
                Case 27
                    sName = "Check34"
                Case 28
                    sName = "Check12"
                Case 29
                    sName = "Check13"
                Case 30
                    ' Placed after the steps that add the VAT and booking columns its queries use,
                    ' and before Check31 at index 33, which clears VAT fields on split rows.
                    sName = "AutoCorrectPayVATA"
                Case 31
                    ' Check8, Check9 and Check32 also run from RunTableStructureAlways, so listing
                    ' them here runs them once more when both entry points are used.
                    sName = "Check8"
                Case 32
                    sName = "Check9"
                Case 33
                    sName = "Check31"
                Case 34
                    sName = "Check32"
                Case 35
                    sName = "Check35"
                Case 36
                    sName = "Check36"
                Case 37
                    sName = "Check37"
                Case 38
                    sName = "Check38"
                Case 39
                    sName = "Check39"
                Case 40
                    sName = "Check40"
                Case 41
                    sName = "Check41"
                Case 42
                    sName = "Check42"
                Case 43
                    sName = "Check43"
                Case 44
                    sName = "Check44"
                Case 45
                    sName = "Check45"
                Case 46
                    sName = "Check46"
                Case 47
                    sName = "Check47"
                Case 48
                    sName = "Check48"
            End Select

        Catch excpt As Exception
        End Try
        ' Returns the empty string when nIndex matched no case.
        Return sName
    End Function

    ''' <summary>
    ''' Runs one check by name and returns its result, or True when nothing ran. Most checks run
    ''' only when the old version is below the current one; Check8, Check9 and Check32
    ''' follow their own conditions below.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean
        ' The step result returned to the caller; starts out False, so an exception before it is
        ' set to True gives False.
        Dim bCheckStructure As Boolean
        ' Receives the results of AutoCorrectPayVATA, Check31 and Check32, which are not copied
        ' into bCheckStructure; for those three names the caller gets the True set before
        ' dispatch.
        Dim CheckStr As Boolean
        Dim bOldVersionLower As Boolean

        Try
            ' Old "4.1.17" against current "4.1.20" gives 17 < 20, and old "4.1.20" against
            ' current "5.0.1" gives 4 < 5, so the version checks run.
            bOldVersionLower = OldVersionIsLower(OldVer1, CurVer1)


            ' True by default, so an unknown name, or a gated name when the old version is not
            ' lower, reports success without running anything.
            bCheckStructure = True

            ' All steps in this Select run only for an older database; the names handled after End
            ' Select follow their own conditions.
            If bOldVersionLower Then
                Select Case sName
                    Case "Check11"
                        bCheckStructure = Check11()
                    Case "Check14"
                        bCheckStructure = Check14()
                    Case "Check21"
                        bCheckStructure = Check21()
                    Case "Check1"
                        bCheckStructure = Check1()
                    Case "Check2"
                        bCheckStructure = Check2()
                    Case "Check3"
                        bCheckStructure = Check3()
                    Case "Check4"
                        bCheckStructure = Check4()
                    Case "Check5"
                        bCheckStructure = Check5()
                    Case "Check6"
                        bCheckStructure = Check6()
                    Case "Check7"
                        bCheckStructure = Check7()
                    Case "Check10"
                        bCheckStructure = Check10()
                    Case "Check15"
                        bCheckStructure = Check15()
                    Case "Check16"
                        bCheckStructure = Check16()
                    Case "Check17"
                        bCheckStructure = Check17()
                    Case "Check18"
                        bCheckStructure = Check18()
                    Case "Check19"
                        bCheckStructure = Check19()
                    Case "Check20"
                        bCheckStructure = Check20()
                    Case "Check22"
                        bCheckStructure = Check22()
                    Case "Check23"
                        bCheckStructure = Check23()
                    Case "Check24"
                        bCheckStructure = Check24()
                    Case "Check25"
                        bCheckStructure = Check25()
                    Case "Check26"
                        bCheckStructure = Check26()
                    Case "Check27"
                        bCheckStructure = Check27()
                    Case "Check28"
                        bCheckStructure = Check28()
                    Case "Check29"
                        bCheckStructure = Check29()
                    Case "Check30"
                        bCheckStructure = Check30()
                    Case "Check33"
                        bCheckStructure = Check33()
                    Case "Check34"
                        bCheckStructure = Check34()
                    Case "Check12"
                        bCheckStructure = Check12()
                    Case "Check13"
                        bCheckStructure = Check13()
                    Case "Check35"
                        bCheckStructure = Check35()
                    Case "Check36"
                        bCheckStructure = Check36()
                    Case "Check37"
                        bCheckStructure = Check37()
                    Case "Check38"
                        bCheckStructure = Check38()
                    Case "Check39"
                        bCheckStructure = Check39()
                    Case "Check40"
                        bCheckStructure = Check40()
                    ' Result kept apart from bCheckStructure, so this name reports True to the
                    ' caller whatever the correction did.
                    Case "AutoCorrectPayVATA"
                        CheckStr = AutoCorrectPayVATA()
                    Case "Check41"
                        bCheckStructure = Check41()
                    Case "Check42"
                        bCheckStructure = Check42()
                    Case "Check43"
                        bCheckStructure = Check43()
                    Case "Check44"
                        bCheckStructure = Check44()
                    Case "Check45"
                        bCheckStructure = Check45()
                    Case "Check46"
                        bCheckStructure = Check46()
                    Case "Check47"
                        bCheckStructure = Check47()
                    Case "Check48"
                        bCheckStructure = Check48()
                End Select
            End If

            ' Runs whatever OldVersionIsLower returned.
            If sName = "Check8" Then
                bCheckStructure = Check8()
            End If
            ' Same leading-number test as RunTableStructureAlways: "2.5.0" gives 2.5 and runs
            ' Check9, "3.1.0" gives 3.1 and skips it.
            If Val(Left(OldVer1, 4)) < 3 Then
                If sName = "Check9" Then
                    bCheckStructure = Check9()
                End If
            End If

            If bOldVersionLower Then
                ' These Tables will be added
                If sName = "Check31" Then
                    ' Gated like the Select cases, but its result goes to CheckStr, so the caller
                    ' sees the default True.
                    CheckStr = Check31()
                End If
            End If

            ' Runs on every call, like Check8.
            If sName = "Check32" Then
                CheckStr = Check32()
            End If

        Catch excpt As Exception

        End Try

        ' A name that ran no step returns True; a step's own False is passed through.
        Return bCheckStructure
    End Function

    ''' <summary>
    ''' Adds three BIT columns to Conditions (Inactive, DeactivateAR, DeactivateAP), each only when
    ''' the table exists in the column schema and the column is missing.
    ''' </summary>
    Private Function Check35() As Boolean
        Dim bReturn As Boolean
        Dim drFound() As DataRow

        Dim sTableName As String = ""
        Dim sField As String = ""

        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim nCounter As Integer

        Try
            sTableName = "Conditions"

            Dim rds As SqlClient.SqlDataReader

            sField = "15"
            ' The table test comes first so that no ALTER is sent for a Conditions table this
            ' database lacks.
            drFound = dtTemp.Select("TABLE_NAME = 'Conditions'")

            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'Conditions' AND COLUMN_NAME = 'Inactive'")

                ' No matching row in the column schema means the column is missing and must be
                ' added.
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    ' Access takes ADD COLUMN with a nullable BIT; SQL Server gets NOT NULL
                    ' DEFAULT 0, which fills existing rows with 0 as the column is created.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE Conditions ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE Conditions ADD Inactive [BIT] NOT NULL DEFAULT 0;"
                    End If

                    ' Runs in the outer Try: if this call throws, the two following additions are
                    ' skipped and the step returns False.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Each later addition has its own Try, so a failure adding DeactivateAR does not stop
            ' DeactivateAP and the step still returns True.
            Try
                sTableName = "Conditions"
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")
                If drFound.Length > 0 Then
                    sFieldName = "DeactivateAR"
                    ' Table and column names come from the two variables, so the same text drives
                    ' both the schema lookup and the brackets in the ALTER.
                    drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")

                    Dim bMark As Boolean = drFound.Length <= 0
                    If bMark Then
                        If g_nDatabaseType = 0 Then
                            ' Square brackets keep the names valid in both dialects even if they
                            ' contain spaces.
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                        Else
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            Catch excpt As Exception
            End Try

            ' Same pattern as the DeactivateAR block, for DeactivateAP.
            Try
                '   Current Field Name
                sTableName = "Conditions"
                ' Check table name
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")
                ' If table name exist, then check the fieldname
                If drFound.Length > 0 Then
                    sFieldName = "DeactivateAP"
                    drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")

                    ' If the fieldname exist, no add needed
                    Dim bMark As Boolean = drFound.Length <= 0
                    If bMark Then
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                        Else
                            sSQL = "ALTER TABLE [" & sTableName & "] ADD [" & sFieldName & "] [bit] NOT NULL DEFAULT 0;"
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            Catch excpt As Exception
            End Try

            ' Reached after the Inactive block succeeded, whatever happened in the two inner
            ' blocks.
            bReturn = True

        Catch ex As Exception
        End Try
        ' False only when the first lookup or the Inactive addition threw.
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds a 255-character LeasingNr column to MLD005 and to MLDReservedInvoice, each only when
    ''' the table is known and the column is missing.
    ''' </summary>
    Private Function Check36() As Boolean
        Dim bReturn As Boolean
        Dim sSQL As String
        Dim rs As DataView = Nothing
        Dim rds As SqlClient.SqlDataReader

        Dim bCheck As Boolean = False

        Dim drFound() As DataRow

        sSQL = String.Empty
        Try
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'LeasingNr'")

                ' True when the column schema has no LeasingNr row for MLD005.
                bCheck = drFound.Length <= 0
                If (bCheck) Then
                    ' Only database types 0 and 1 get a statement; any other type adds nothing yet
                    ' the step still returns True.
                    If (g_nDatabaseType = 0) Then
                        ' TEXT (255) is the Access text type; the SQL Server form uses
                        ' VARCHAR(255) on the dbo schema.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN LeasingNr TEXT (255);"
                        BLLDF.ExecuteSQL(1, sSQL)
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.MLD005 ADD LeasingNr VARCHAR(255)"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            End If

            ' The reserved-invoice table gets the same column so both tables keep matching
            ' layouts.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'LeasingNr'")

                bCheck = drFound.Length <= 0
                If (bCheck) Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN LeasingNr TEXT (255);"
                        BLLDF.ExecuteSQL(1, sSQL)
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD LeasingNr VARCHAR(255)"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            End If

            ' Set after both tables have been handled; an exception from either ALTER skips it and
            ' returns False.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds a 10-character MIZZAR column to MLD005 and MLDReservedInvoice, with the same
    ''' table-then-column tests and the same type 0 and 1 branches as Check36.
    ''' </summary>
    Private Function Check37() As Boolean
        Dim bReturn As Boolean
        Dim sSQL As String
        Dim rs As DataView = Nothing
        Dim rds As SqlClient.SqlDataReader

        Dim bCheck As Boolean = False

        Dim drFound() As DataRow

        sSQL = String.Empty
        Try
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'MIZZAR'")

                ' Missing column row means the column is added below.
                bCheck = drFound.Length <= 0
                If (bCheck) Then
                    If (g_nDatabaseType = 0) Then
                        ' Access text column of length 10.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN MIZZAR TEXT (10);"
                        BLLDF.ExecuteSQL(1, sSQL)
                    ElseIf (g_nDatabaseType = 1) Then
                        ' SQL Server counterpart, addressed through dbo.
                        sSQL = "ALTER TABLE dbo.MLD005 ADD MIZZAR VARCHAR(10)"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            End If

            ' Repeats the test for MLDReservedInvoice independently, so one table can gain the
            ' column even when the other already has it.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'MIZZAR'")

                bCheck = drFound.Length <= 0
                If (bCheck) Then
                    If (g_nDatabaseType = 0) Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN MIZZAR TEXT (10);"
                        BLLDF.ExecuteSQL(1, sSQL)
                    ElseIf (g_nDatabaseType = 1) Then
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD MIZZAR VARCHAR(10)"
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                End If
            End If

            ' Any exception skips this and returns False.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Fills an empty Debvatseq on 'Z' rows with the row's own Debvouchseq, but only for
    ''' transactions that also contain an 'S' row.
    ''' </summary>
    Private Function Check32() As Boolean
        Dim bReturn As Boolean

        Try
            Dim sSQL As String

            ' Self-join on DebTranNr1. Because the WHERE requires the joined row to have Debtype
            ' 'S', the LEFT JOIN behaves as an inner join: a 'Z' row with no 'S' row in its
            ' transaction is left alone. Example: transaction 500 holds an 'S' row and a 'Z' row
            ' with Debvouchseq 3 and Debvatseq Null, so that 'Z' row gets Debvatseq 3.
            sSQL = "UPDATE MLD005 LEFT JOIN MLD005 AS MLD005_1 ON MLD005.DebTranNr1 = MLD005_1.DebTranNr1 SET MLD005.Debvatseq = [MLD005].[Debvouchseq] WHERE (((MLD005.Debvatseq) Is Null Or (MLD005.Debvatseq)=0) AND ((MLD005.Debtype)='Z') AND ((MLD005_1.Debtype)='S'));"
            BLLDF.ExecuteSQL(1, sSQL)

            ' True once the UPDATE call returned without an exception.
            bReturn = True

        Catch excpt As Exception
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Clears the VAT fields on the first line of split 'R' and 'G' postings.
    ''' </summary>
    Private Function Check31() As Boolean
        Dim bReturn As Boolean

        Try
            Dim sSQL As String

            ' Debsplitflag <> 0 matches a set flag whether it is stored as -1 or 1. Only rows with
            ' Debvouchseq 1 are touched; VAT category, rate and both sequence links become Null
            ' and both VAT flags False.
            sSQL = "UPDATE MLD005 SET MLD005.Debvatcat = Null, MLD005.Debvatp = Null, MLD005.Debvatseq = Null, MLD005.Debotherseq = Null, MLD005.Debvatinclu = False, MLD005.DebspecialVAT = False WHERE (((MLD005.Debsplitflag)<>0) AND ((MLD005.Debtype) In ('R','G'))  AND ((MLD005.Debvouchseq)=1));"
            BLLDF.ExecuteSQL(1, sSQL)

            bReturn = True


        Catch excpt As Exception

        End Try

        ' Assignment to the function name sets the return value, as Return would.
        Check31 = bReturn

    End Function

    ''' <summary>
    ''' Rebuilds the list of postings whose VAT rate no longer matches their category's second rate,
    ''' then corrects those postings and their bookings.
    ''' </summary>
    Private Function AutoCorrectPayVATA() As Boolean
        Dim bReturn As Boolean = True
        Dim bCheck As Boolean
        Try
            ' A work table left from an earlier call is dropped first, because Step1 creates it
            ' with SELECT ... INTO, which fails when the target table already exists.
            If BLLDF.TableExists(1, "AR Correct Payments") Then
                BLLDF.DeleteTable(1, "[AR Correct Payments]")
                If Err.Number <> 0 Then Exit Function
            End If


            ' Step1 fills the work table; Step2 runs only if Step1 completed.
            bCheck = Step1()
            ' The work table is not dropped afterwards; it stays until the next call removes it.
            If bCheck Then bCheck = Step2()

        Catch ex As Exception

        End Try
        ' The result of the last step that ran is reported.
        AutoCorrectPayVATA = bCheck
    End Function

    ''' <summary>
    ''' Walks the [AR Correct Payments] work table built by Step1 and corrects each listed posting,
    ''' first in MLD005 and then in both booking tables.
    ''' </summary>
    Private Function Step2() As Boolean

        Try
            Dim rds As SqlClient.SqlDataReader
            ' The table is missing when Step1 failed, in which case there is nothing to correct.
            Dim bCheck As Boolean = BLLDF.TableExists(1, "AR Correct Payments")

            If bCheck = False Then Exit Function

            ' The whole work table is read into memory at once, so rows this loop changes in
            ' MLD005 do not alter the list being walked.
            Dim rsCPay As DataView = BLLDF.ExecuteDataTable(1, "SELECT * FROM [AR Correct Payments]").DefaultView

            Dim i As Integer, lTranNr As Long, lTranNr1 As Long, lCus As Long
            Dim sVoucher As String

            ' One pass per distinct transaction, customer, voucher and booking number from Step1's
            ' GROUP BY.
            For i = 0 To rsCPay.Count - 1

                ' Val on the text of a Null field gives 0, so an empty link becomes 0 rather than
                ' an error.
                lTranNr1 = Val(rsCPay(i)("DebtranNr1").ToString)
                lCus = Val(rsCPay(i)("Debcusnum").ToString)
                sVoucher = rsCPay(i)("Debvoucher").ToString
                ' DebTranNr links the posting to its bookings; 0 means no booking exists to
                ' correct.
                lTranNr = Val(rsCPay(i)("DebTranNr").ToString)

                ' MLD005 is corrected first because the booking correctors read the corrected
                ' Debamount1, Debvatamount1 and Debvatp values back from it.
                bCheck = CorrectMLD005(lTranNr1, lCus, sVoucher)

                If bCheck Then
                    ' Without a booking number there are no MLG005 or MLG005T rows to match, so
                    ' only MLD005 is changed.
                    If lTranNr > 0 Then
                        ' MLG005 and MLG005T are corrected with the same arguments; the second
                        ' result replaces the first, and neither stops the loop.
                        bCheck = CorrectMLG005(lTranNr1, lCus, sVoucher, lTranNr)
                        bCheck = CorrectMLG005T(lTranNr1, lCus, sVoucher, lTranNr)
                    End If
                End If

            Next

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Copies corrected VAT figures from MLD005 into the MLG005T booking lines of one voucher.
    ''' Lines that name a VAT partner line through Bkgvouseqvat get the net amount, and their
    ''' partner line gets the VAT amount. Same algorithm as CorrectMLG005, which handles MLG005, so
    ''' a change here belongs there as well.
    ''' </summary>
    Private Function CorrectMLG005T(ByVal lWhatTran As Long, ByVal lWhatCus As Long, ByVal sWhatV As String, ByVal lWhatTran1 As Long) As Boolean

        Try
            Dim rds As SqlClient.SqlDataReader
            Dim bCheck As Boolean
            Dim bUpdated As Boolean
            Dim rsG As DataView
            Dim nCounter As Integer
            Dim lCounter As Long
            Dim lCounter2 As Long

            Dim lVatSeqNeeded As Long

            Dim sSQL As String, sSQL1 As String

            ' Marks whether the first VAT-carrying booking line has been handled; it decides which
            ' MLD005 sequence column supplies the figures.
            bCheck = False

            ' Booking lines are matched by booking number and by the text voucher Bkgvoucher1,
            ' which Check24 fills from Bkgvoucher; lines with an empty Bkgvoucher1 are not found.
            sSQL = "SELECT MLG005T.* From MLG005T Where (((MLG005T.BkgTranNr) = "
            sSQL += CStr(lWhatTran1)
            sSQL += ") And ((MLG005T.Bkgvoucher1) = '"
            ' Single quotes in the voucher are doubled so a voucher such as A'1 stays one string
            ' literal.
            sSQL += Replace(sWhatV, "'", "''")
            ' Ordering by Bkgvouchseq makes the first VAT-carrying line the lowest sequence, which
            ' is the one served by Debvatseq.
            sSQL += "')) ORDER BY MLG005T.Bkgvouchseq;"

            rsG = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsG.Count > 0 Then
                nCounter = 0
                lCounter = Val(rsG(nCounter)("Bkgvouchseq").ToString)
                ' nCounter indexes the unfiltered view; the RowFilter changes inside the loop are
                ' always cleared before the next pass so the positions stay valid.
                Do While nCounter < rsG.Count
                    lCounter2 = Val(rsG(nCounter)("Bkgvouseqvat").ToString)
                    ' Only lines pointing to a VAT partner line are corrected; a Bkgvouseqvat of 0
                    ' or empty skips the line.
                    If lCounter2 <> 0 Then

                        If bCheck Then
                            ' Every VAT line after the first takes its figures from the MLD005 row
                            ' named by the 'Z' row's Debotherseq.
                            lVatSeqNeeded = CheckIfSeq(lWhatTran, 2)
                        Else
                            ' The first VAT line uses Debvatseq of the transaction's 'Z' row; if
                            ' that is 0 or missing, Debotherseq is used instead.
                            lVatSeqNeeded = CheckIfSeq(lWhatTran, 1)
                            If lVatSeqNeeded <= 0 Then
                                lVatSeqNeeded = CheckIfSeq(lWhatTran, 2)
                            End If
                            bCheck = True
                        End If

                        ' Reads the MLD005 line chosen above, now holding the figures
                        ' CorrectMLD005 wrote.
                        sSQL = "SELECT * FROM MLD005 WHERE DebtranNr1 = " & lWhatTran & " And Debcusnum = " & lWhatCus & " And Debvoucher = '" & Replace(sWhatV, "'", "''") & "' And Debvouchseq = " & CStr(lVatSeqNeeded)
                        rsD = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        ' No MLD005 row for that sequence leaves this booking line unchanged.
                        If rsD.Count > 0 Then
                            sSQL = "UPDATE MLG005T Set "
                            ' Net amount in company currency: Debamount1 108.00 with Debvatamount1
                            ' 8.00 writes BkgamountDebit 100.00, rounded with the company format
                            ' and digits.
                            sSQL += "BkgamountDebit = " & CStr(g_DatafunctionsDB.ReturnRoundedNum1((Val(rsD(0)("Debamount1").ToString) - Val(rsD(0)("Debvatamount1").ToString)), CompanyFormat1, DecimalDigits1, False)) & ", "
                            ' VAT base on this line holds the VAT amount; its partner line below
                            ' holds the gross amount, so the two lines swap the two values.
                            sSQL += "BkgVATBase = " & CStr(Val(rsD(0)("Debvatamount1").ToString)) & ", "
                            sSQL += "BkgVatPercent = " & CStr(Val(rsD(0)("Debvatp").ToString)) & ", "
                            sSQL += "BkgVATpUsed = " & CStr(Val(rsD(0)("Debvatp").ToString)) & " "
                            sSQL += "WHERE "
                            sSQL += "BkgTranNr = " & CStr(lWhatTran1) & " AND "
                            ' Bkgvoucher is compared as a number, without quotes, after Val of the
                            ' stored text.
                            sSQL += "Bkgvoucher = " & CStr(Val(rsG(nCounter)("Bkgvoucher").ToString)) & " AND "
                            sSQL += "Bkgvouchseq = " & CStr(Val(rsG(nCounter)("Bkgvouchseq").ToString)) & " "
                            BLLDF.ExecuteSQL(1, sSQL)

                            ' Marks the first update as done; the partner update only follows a
                            ' done first update.
                            bUpdated = True

                            If Err.Number <> 0 Then bUpdated = False

                            If bUpdated Then
                                ' The filter is cleared before it is set so the new filter applies
                                ' to the full result set.
                                rsG.RowFilter = ""
                                ' Narrows the view to the partner line whose Bkgvouchseq equals
                                ' this line's Bkgvouseqvat.
                                rsG.RowFilter = "Bkgvouchseq = " & lCounter2
                                ' No partner line in this voucher's result set means only the net
                                ' line is corrected.
                                If rsG.Count > 0 Then
                                    sSQL = "UPDATE MLG005T Set "
                                    ' The partner gets the VAT amount as debit and the gross
                                    ' amount as VAT base: 8.00 and 108.00 in the example.
                                    sSQL += "BkgamountDebit = " & CStr(Val(rsD(0)("Debvatamount1").ToString)) & ", "
                                    sSQL += "BkgVATBase = " & CStr(Val(rsD(0)("Debamount1").ToString)) & ", "
                                    sSQL += "BkgVatPercent = " & CStr(Val(rsD(0)("Debvatp").ToString)) & ", "
                                    sSQL += "BkgVATpUsed = " & CStr(Val(rsD(0)("Debvatp").ToString)) & " "
                                    sSQL += "WHERE "
                                    sSQL += "BkgTranNr = " & CStr(lWhatTran1) & " AND "
                                    ' Under the filter, row 0 is the partner line, so its own
                                    ' Bkgvoucher is used.
                                    sSQL += "Bkgvoucher = " & CStr(Val(rsG(0)("Bkgvoucher").ToString)) & " AND "
                                    sSQL += "Bkgvouchseq = " & CStr(lCounter2) & " "
                                    BLLDF.ExecuteSQL(1, sSQL)
                                End If
                                ' Clearing the filter restores the ordered full view, so nCounter
                                ' again addresses the intended line on the next pass.
                                rsG.RowFilter = ""

                            End If
                        End If
                    End If

                    ' Advances through every line, including lines that were just updated as
                    ' partners.
                    nCounter += 1
                Loop
            End If

            ' True once all lines are processed, whether or not any line changed; an exception
            ' returns False.
            Return True

        Catch excpt As Exception
        End Try
    End Function

    ''' <summary>
    ''' Applies the CorrectMLG005T algorithm to the MLG005 booking table, with the same sequence
    ''' choice, net-line update and partner-line update.
    ''' </summary>
    Private Function CorrectMLG005(ByVal lWhatTran As Long, ByVal lWhatCus As Long, ByVal sWhatV As String, ByVal lWhatTran1 As Long) As Boolean

        Try
            Dim rds As SqlClient.SqlDataReader
            Dim bCheck As Boolean
            Dim bUpdated As Boolean
            Dim rsG As DataView
            Dim nCounter As Integer
            Dim lCounter As Long
            Dim lCounter2 As Long

            Dim lVatSeqNeeded As Long

            Dim sSQL As String, sSQL1 As String

            ' Reset per call, so the first VAT line of each voucher again reads Debvatseq.
            bCheck = False

            ' Selects this booking number's lines for the text voucher, lowest Bkgvouchseq first.
            sSQL = "SELECT MLG005.* From MLG005 Where (((MLG005.BkgTranNr) = "
            sSQL += CStr(lWhatTran1)
            sSQL += ") And ((MLG005.Bkgvoucher1) = '"
            sSQL += Replace(sWhatV, "'", "''")
            sSQL += "')) ORDER BY MLG005.Bkgvouchseq;"

            ' rsG here is a local that hides the class field of the same name.
            rsG = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsG.Count > 0 Then
                nCounter = 0
                lCounter = Val(rsG(nCounter)("Bkgvouchseq").ToString)
                Do While nCounter < rsG.Count
                    lCounter2 = Val(rsG(nCounter)("Bkgvouseqvat").ToString)
                    ' A non-zero Bkgvouseqvat marks a line that has a VAT partner line.
                    If lCounter2 <> 0 Then

                        If bCheck Then
                            lVatSeqNeeded = CheckIfSeq(lWhatTran, 2)
                        Else
                            ' First VAT line: Debvatseq of the 'Z' row, falling back to
                            ' Debotherseq when that gives 0.
                            lVatSeqNeeded = CheckIfSeq(lWhatTran, 1)
                            If lVatSeqNeeded <= 0 Then
                                lVatSeqNeeded = CheckIfSeq(lWhatTran, 2)
                            End If
                            bCheck = True
                        End If

                        ' The MLD005 row that supplies the corrected amounts and rate.
                        sSQL = "SELECT * FROM MLD005 WHERE DebtranNr1 = " & lWhatTran & " And Debcusnum = " & lWhatCus & " And Debvoucher = '" & Replace(sWhatV, "'", "''") & "' And Debvouchseq = " & CStr(lVatSeqNeeded)
                        rsD = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                        If rsD.Count > 0 Then
                            sSQL = "UPDATE MLG005 Set "
                            ' Debamount1 minus Debvatamount1, rounded to company settings, becomes
                            ' the line's debit.
                            sSQL += "BkgamountDebit = " & CStr(g_DatafunctionsDB.ReturnRoundedNum1((Val(rsD(0)("Debamount1").ToString) - Val(rsD(0)("Debvatamount1").ToString)), CompanyFormat1, DecimalDigits1, False)) & ", "
                            sSQL += "BkgVATBase = " & CStr(Val(rsD(0)("Debvatamount1").ToString)) & ", "
                            sSQL += "BkgVatPercent = " & CStr(Val(rsD(0)("Debvatp").ToString)) & ", "
                            sSQL += "BkgVATpUsed = " & CStr(Val(rsD(0)("Debvatp").ToString)) & " "
                            sSQL += "WHERE "
                            sSQL += "BkgTranNr = " & CStr(lWhatTran1) & " AND "
                            sSQL += "Bkgvoucher = " & CStr(Val(rsG(nCounter)("Bkgvoucher").ToString)) & " AND "
                            sSQL += "Bkgvouchseq = " & CStr(Val(rsG(nCounter)("Bkgvouchseq").ToString)) & " "
                            BLLDF.ExecuteSQL(1, sSQL)

                            bUpdated = True

                            ' Err.Number is not cleared in this method, so a value left from an
                            ' earlier statement also suppresses the partner update.
                            If Err.Number <> 0 Then bUpdated = False

                            If bUpdated Then
                                rsG.RowFilter = ""
                                ' Selects the partner line named by Bkgvouseqvat.
                                rsG.RowFilter = "Bkgvouchseq = " & lCounter2
                                If rsG.Count > 0 Then
                                    sSQL = "UPDATE MLG005 Set "
                                    ' Partner gets VAT as debit and the gross amount as VAT base,
                                    ' both company-currency values from MLD005.
                                    sSQL += "BkgamountDebit = " & CStr(Val(rsD(0)("Debvatamount1").ToString)) & ", "
                                    sSQL += "BkgVATBase = " & CStr(Val(rsD(0)("Debamount1").ToString)) & ", "
                                    sSQL += "BkgVatPercent = " & CStr(Val(rsD(0)("Debvatp").ToString)) & ", "
                                    sSQL += "BkgVATpUsed = " & CStr(Val(rsD(0)("Debvatp").ToString)) & " "
                                    sSQL += "WHERE "
                                    sSQL += "BkgTranNr = " & CStr(lWhatTran1) & " AND "
                                    sSQL += "Bkgvoucher = " & CStr(Val(rsG(0)("Bkgvoucher").ToString)) & " AND "
                                    sSQL += "Bkgvouchseq = " & CStr(lCounter2) & " "
                                    BLLDF.ExecuteSQL(1, sSQL)
                                End If
                                ' Filter cleared so positional indexing resumes on the full
                                ' ordered view.
                                rsG.RowFilter = ""

                            End If
                        End If

                    End If

                    nCounter += 1
                Loop
            End If

            ' True after the loop completes; an exception returns False.
            Return True

        Catch excpt As Exception
        End Try

    End Function

    ''' <summary>
    ''' Returns one sequence link from the 'Z' row of a transaction: Debvatseq when nWhat is 0 or 1,
    ''' Debotherseq for any other value.
    ''' </summary>
    Private Function CheckIfSeq(ByVal lWhatTran As Long, ByVal nWhat As Integer) As Long

        Try
            Dim lAns As Long

            Dim sSQL As String
            Dim rs As DataView

            Select Case nWhat
                Case 0, 1
                    ' With several 'Z' rows in one transaction the query has no ORDER BY, so which
                    ' row is read is up to the database.
                    sSQL = "SELECT MLD005.Debvatseq From MLD005 WHERE (((MLD005.DebTranNr1)=" & lWhatTran & ") AND ((MLD005.Debtype)='Z'));"
                Case Else
                    sSQL = "SELECT MLD005.Debotherseq From MLD005 WHERE (((MLD005.DebTranNr1)=" & lWhatTran & ") AND ((MLD005.Debtype)='Z'));"

            End Select

            rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            ' No 'Z' row gives 0, which callers treat as "no sequence".
            If rs.Count > 0 Then
                ' Val on the text of a Null column gives 0, so an empty link also returns 0.
                lAns = Val(rs(0)(0).ToString)
            Else
                lAns = 0
            End If
            CheckIfSeq = lAns

            ' An exception skips the assignment and returns the Long default of 0.
            Exit Function

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Re-checks the VAT lines linked from every 'Z' row of one transaction, passing each linked
    ''' sequence to CheckMLD005.
    ''' </summary>
    Private Function CorrectMLD005(ByVal lWhatTran As Long, ByVal lWhatCus As Long, ByVal sWhatV As String) As Boolean

        Try
            Dim rds As SqlClient.SqlDataReader
            Dim bCheck As Boolean
            Dim rs As DataView
            Dim nCounter As Integer
            Dim lVatSeq As Long, lOthSeq As Long
            Dim sSQL As String

            ' Reads all 'Z' rows of the transaction regardless of customer or voucher; the
            ' customer and voucher passed in are applied in CheckMLD005.
            sSQL = "SELECT MLD005.* From MLD005 WHERE (((MLD005.DebTranNr1)=" & lWhatTran & ") AND ((MLD005.Debtype)='Z'));"

            rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rs.Count > 0 Then

                For nCounter = 0 To rs.Count - 1

                    ' lOthSeq takes Debvatseq and lVatSeq takes Debotherseq; each positive value
                    ' names an MLD005 line to re-check.
                    lOthSeq = Val(rs(nCounter)("Debvatseq").ToString)
                    lVatSeq = Val(rs(nCounter)("Debotherseq").ToString)

                    ' A 0 or empty link names no line, so no check is made for it.
                    If lOthSeq > 0 Then
                        bCheck = CheckMLD005(lWhatTran, lWhatCus, sWhatV, lOthSeq)
                    End If
                    If lVatSeq > 0 Then
                        bCheck = CheckMLD005(lWhatTran, lWhatCus, sWhatV, lVatSeq)
                    End If

                Next nCounter

            End If

            rs = Nothing

            ' True whatever the individual checks returned; only an exception gives False.
            Return True

        Catch excpt As Exception
        End Try

    End Function

    ''' <summary>
    ''' Recomputes VAT for one MLD005 line when its stored rate differs from the rate its category
    ''' gives on the voucher date, then rewrites the line named by its Debvatseq to carry that VAT.
    ''' Returns True only when both steps wrote without Err being set; a line whose rate already
    ''' matches returns False.
    ''' </summary>
    Private Function CheckMLD005(ByVal lWhatTran As Long, ByVal lWhatCus As Long, ByVal sWhatV As String, ByVal lWhatSeq As Long) As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nVatPerc As Double
        Dim nVatMark As Double
        Dim nVatPerc1 As Double
        Dim bVatIncl As Boolean
        Dim nCurrRate As Double

        Dim nValueD As Double, nValueV As Double

        Dim nValueD1 As Double, nValueV1 As Double

        Dim dVouchDate As Date, dVATDate As Date
        Dim nVatPerc2 As Double, dVatDate2 As Date

        Dim lVatSeq As Long
        Dim sCurrency As String, sCurrency1 As String

        Dim nValue4 As Double, nValue5 As Double

        Dim sSQL As String
        Dim sVATCat As String

        Try
            ' The line is identified by transaction, customer, voucher and sequence, the same four
            ' values used again in the UPDATE.
            sSQL = "SELECT * FROM MLD005 WHERE DebtranNr1 = " & lWhatTran & " And Debcusnum = " & lWhatCus & " And Debvoucher = '" & Replace(sWhatV, "'", "''") & "' And Debvouchseq = " & lWhatSeq
            rsD = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
            If rsD.Count > 0 Then
                ' The entry date decides which rate applies; the voucher date is used when the
                ' entry date is not a valid date.
                If IsDate(rsD(0)("Debentrydate")) Then
                    dVouchDate = CDate(rsD(0)("Debentrydate"))
                Else
                    dVouchDate = CDate(rsD(0)("Debvoudate"))
                End If

                sVATCat = rsD(0)("Debvatcat").ToString
                ' A line without a VAT category is left untouched.
                If Len(sVATCat) > 0 Then
                    ' The rate stored on the line, compared below with the category's rate.
                    nVatPerc = g_Datafunctions.GetValue1(rsD(0)("Debvatp").ToString)

                    ' Looks up the category so its current rate and second rate can be read.
                    sSQL = "SELECT * FROM MLG004 WHERE Vatcat = '"
                    sSQL += Replace(sVATCat, "'", "''")
                    sSQL += "'"
                    rsV = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If rsV.Count > 0 Then
                        nVatPerc1 = g_Datafunctions.GetValue1(rsV(0)("Vatpercent").ToString)
                        ' Second rate and its start date let a category change rate from a given
                        ' day onward.
                        nVatPerc2 = g_Datafunctions.GetValue1(rsV(0)("Vatpercent2").ToString)
                        bVatIncl = CBool(rsV(0)("VatInclu"))
                        ' A second rate of 0 means the category has none, and the first rate stays
                        ' in force.
                        If nVatPerc2 <> 0 Then
                            If Not IsDBNull(rsV(0)("Vatdate2")) Then
                                dVatDate2 = CDate(rsV(0)("Vatdate2"))
                                ' ToOADate > 0 excludes an empty or base date, so only a real
                                ' start date can switch the rate.
                                If dVatDate2.ToOADate > 0 Then
                                    ' A voucher dated on or after Vatdate2 takes Vatpercent2; one
                                    ' dated a day earlier keeps Vatpercent.
                                    If dVatDate2 <= dVouchDate Then
                                        nVatPerc1 = nVatPerc2
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' Rates are compared exactly as doubles, so only a line stored with a
                    ' different value is recalculated.
                    If nVatPerc <> nVatPerc1 Then

                        ' Read before the update so the linked VAT line can be found afterwards.
                        lVatSeq = Val(rsD(0)("Debvatseq").ToString)

                        sCurrency = rsD(0)("Debcurrency").ToString
                        ' An empty transaction currency is replaced by the fixed code written here
                        ' before comparing currencies.
                        If Len(sCurrency) <= 0 Then sCurrency = "SFR"

                        sCurrency1 = rsD(0)("Debcurrency1").ToString
                        ' An empty company-side currency falls back to CompanyCurrency1.
                        If Len(sCurrency1) <= 0 Then sCurrency1 = CompanyCurrency1

                        ' Same currency on both sides means amounts convert one to one, whatever
                        ' Debexchrate holds.
                        If sCurrency = sCurrency1 Then
                            nCurrRate = 1
                        Else
                            nCurrRate = g_Datafunctions.GetValue1(rsD(0)("Debexchrate").ToString)
                        End If
                        ' A missing or zero exchange rate is treated as 1, so the conversion never
                        ' multiplies to 0.
                        If nCurrRate = 0 Then nCurrRate = 1

                        ' Debamount is the transaction-currency amount the VAT is computed from;
                        ' Debamount1 is kept to be written as Debgoods1 on the VAT line.
                        nValue4 = g_Datafunctions.GetValue1(rsD(0)("Debamount").ToString)
                        nValue5 = g_Datafunctions.GetValue1(rsD(0)("Debamount1").ToString)

                        ' Rates are held as fractions. With VAT included, VAT = rate × amount / (1
                        ' + rate): 108.00 at 0.08 gives 8.00. Without VAT included, VAT = rate ×
                        ' amount: 100.00 at 0.08 gives 8.00. Either way nValueV = amount − VAT,
                        ' so 100.00 and 92.00.
                        ' Every result passes through ReturnRoundedNum with the transaction
                        ' currency.
                        If bVatIncl Then
                            nVatMark = g_DatafunctionsDB.ReturnRoundedNum(((nVatPerc1) * nValue4 / (1 + nVatPerc1)), sCurrency)
                            nValueV = g_DatafunctionsDB.ReturnRoundedNum((nValue4 - nVatMark), sCurrency)
                        Else
                            nVatMark = g_DatafunctionsDB.ReturnRoundedNum(((nVatPerc1) * nValue4), sCurrency)
                            nValueV = g_DatafunctionsDB.ReturnRoundedNum((nValue4 - nVatMark), sCurrency)
                        End If

                        ' Converts the VAT and the net amount into company currency: with
                        ' Debexchrate 1.5, VAT 8.00 becomes 12.00 and net 100.00 becomes 150.00.
                        nValueV1 = g_DatafunctionsDB.ReturnRoundedNum1(nVatMark * nCurrRate, CompanyFormat1, DecimalDigits1, False)
                        nValueD1 = g_DatafunctionsDB.ReturnRoundedNum1(nValueV * nCurrRate, CompanyFormat1, DecimalDigits1, False)

                        sSQL = "UPDATE MLD005 Set "
                        ' The checked line keeps its gross amount and receives the new VAT, rate
                        ' and net goods values in both currencies.
                        sSQL += "Debvatamount = " & CStr(nVatMark) & ", "
                        sSQL += "Debvatamount1 = " & CStr(nValueV1) & ", "
                        sSQL += "Debvatp = " & CStr(nVatPerc1) & ", "
                        sSQL += "Debgoods = " & CStr(nValueV) & ", "
                        sSQL += "Debgoods1 = " & CStr(nValueD1) & " "
                        sSQL += "WHERE "
                        sSQL += "DebtranNr1 = " & CStr(lWhatTran) & " AND "
                        sSQL += "Debcusnum = " & CStr(lWhatCus) & " AND "
                        sSQL += "Debvoucher = '" & Replace(sWhatV, "'", "''") & "' AND "
                        sSQL += "Debvouchseq = " & CStr(lWhatSeq) & " "
                        BLLDF.ExecuteSQL(1, sSQL)

                        ' Only a write without Err set leads on to the linked VAT line.
                        bReturn = True

                        If Err.Number <> 0 Then
                            bReturn = False
                        End If

                        If bReturn Then
                            ' Finds the line named by the checked line's Debvatseq within the same
                            ' transaction, customer and voucher.
                            sSQL = "SELECT * FROM MLD005 WHERE DebtranNr1 = " & lWhatTran & " And Debcusnum = " & lWhatCus & " And Debvoucher = '" & Replace(sWhatV, "'", "''") & "' And Debvouchseq = " & CStr(lVatSeq)
                            rsD = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                            ' If the linked line is missing, only the checked line is changed.
                            If rsD.Count > 0 Then
                                sSQL = "UPDATE MLD005 Set "
                                ' The linked line's amount becomes the VAT itself, and its goods
                                ' fields take the checked line's original gross amounts, 8.00
                                ' against 108.00 in the worked figures.
                                sSQL += "Debamount = " & CStr(nVatMark) & ", "
                                sSQL += "Debamount1 = " & CStr(nValueV1) & ", "
                                sSQL += "Debvatp = " & CStr(nVatPerc1) & ", "
                                sSQL += "Debgoods = " & CStr(nValue4) & ", "
                                sSQL += "Debgoods1 = " & CStr(nValue5) & " "
                                sSQL += "WHERE "
                                sSQL += "DebtranNr1 = " & CStr(lWhatTran) & " AND "
                                sSQL += "Debcusnum = " & CStr(lWhatCus) & " AND "
                                sSQL += "Debvoucher = '" & Replace(sWhatV, "'", "''") & "' AND "
                                sSQL += "Debvouchseq = " & CStr(lVatSeq) & " "
                                BLLDF.ExecuteSQL(1, sSQL)

                                bReturn = True

                                If Err.Number <> 0 Then
                                    bReturn = False
                                End If

                            End If
                        End If

                    End If

                End If

            End If

        Catch excpt As Exception

        End Try

        ' False when the rate matched, the category was empty or the row was not found.
        Return bReturn

    End Function

    ''' <summary>
    ''' Builds the [AR Correct Payments] work table of postings that need the VAT correction; Step2
    ''' reads it.
    ''' </summary>
    Private Function Step1() As Boolean
        Dim bCheck As Boolean

        Try
            Dim sSQL As String
            Dim rds As SqlClient.SqlDataReader

            ' One work row per transaction, customer, voucher and booking number, which are the
            ' four values Step2 passes on.
            sSQL = "SELECT MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvoucher, "
            ' Both dialects use SELECT ... INTO to create the table from the query; SQL Server
            ' places it in the dbo schema.
            If g_nDatabaseType = 0 Then
                sSQL += "MLD005.DebTranNr INTO [AR Correct Payments] "
            Else
                sSQL += "MLD005.DebTranNr INTO dbo.[AR Correct Payments] "
            End If
            ' Joining on the category gives each posting its category's Vatdate2 and Vatpercent2.
            sSQL += "FROM MLD005 INNER JOIN MLG004 ON MLD005.Debvatcat = MLG004.Vatcat "
            ' Only postings entered on or after the category's switch date qualify.
            sSQL += "WHERE (((MLD005.Debentrydate)>=[MLG004].[Vatdate2]) AND "
            ' Only 'S' and 'O' postings are listed.
            sSQL += "((MLD005.Debtype) In ('S','O')) AND ((MLD005.Debvatcat) In "
            ' The subquery keeps categories with Vattype '1', a switch date at or after the fixed
            ' cutoff, and a non-zero second rate.
            sSQL += "(SELECT MLG004.Vatcat From MLG004 WHERE (((MLG004.Vattype)='1') AND "
            If g_nDatabaseType = 0 Then
                ' The Access # literal reads month first, and CONVERT style 101 reads mm/dd/yyyy,
                ' so both dialects compare against the same cutoff day.
                sSQL += "((MLG004.Vatdate2)>=#1/1/2001#) AND ((MLG004.Vatpercent2)<>0)))) AND "
            Else
                sSQL += "((MLG004.Vatdate2)>= CONVERT(DATETIME, '1/1/2001',101)) AND ((MLG004.Vatpercent2)<>0)))) AND "
            End If
            ' A posting already at the second rate is left out, so a repeated run lists only
            ' postings still to correct.
            sSQL += "((MLD005.Debvatp)<>[MLG004].[Vatpercent2])) "
            ' GROUP BY removes duplicates so each posting is corrected once, even when it has
            ' several lines.
            sSQL += "GROUP BY MLD005.DebTranNr1, MLD005.Debcusnum, MLD005.Debvoucher, MLD005.DebTranNr "
            sSQL += "ORDER BY MLD005.DebTranNr1;"
            ' ExecuteSQL runs the SELECT ... INTO as a statement, creating and filling the table
            ' in one call.
            BLLDF.ExecuteSQL(1, sSQL)

            bCheck = True
        Catch ex As Exception
        End Try
        ' False if building or running the statement threw.
        Step1 = bCheck
    End Function

    ''' <summary>
    ''' Adds InnWebUserID and Modules to MLB002 when missing, then widens Modules to 30 characters
    ''' when the schema reports it shorter.
    ''' </summary>
    Private Function CheckMLB002() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "23"
            sTableName = "MLB002"
            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLB002'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' The column test runs only after the table test, so no ALTER reaches a database
                ' without MLB002.
                drFound = dtTemp.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'InnWebUserID'")

                ' If the fieldname exist, no add needed
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' InnWebUserID holds up to 128 characters in both dialects.
                        sSQL = "ALTER TABLE [MLB002] ADD COLUMN [InnWebUserID] TEXT(128);"
                    Else
                        sSQL = "ALTER TABLE [MLB002] ADD [InnWebUserID] [NVARCHAR](128);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLB002'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'Modules'")

                ' If the fieldname exist, no add needed
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' Modules is created at the same 30 characters the resize below requires.
                        sSQL = "ALTER TABLE MLB002 ADD COLUMN Modules TEXT(30) "
                    Else
                        sSQL = "ALTER TABLE MLB002 ADD Modules [NVARCHAR](30) "
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            sTableName = "MLB002"
            sFieldName = "62"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLB002'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'Modules'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Under Option Strict Off the length is converted to Integer here; a Null
                    ' length, as for a non-text column, throws and the step returns False.
                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bCond1 As Boolean = nLength < 30
                ' When Modules was added in this same call, the schema snapshot has no row for it,
                ' nLength stays 0, and the ALTER runs too, setting the same 30 characters.
                If bCond1 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLB002 ALTER COLUMN Modules TEXT(30);"
                    Else
                        sSQL = "ALTER TABLE MLB002 ALTER COLUMN Modules [NVARCHAR](30);"
                    End If

                    ' Statements run in the order built, so the ADD always precedes the resize.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' An exception anywhere skips this and returns False.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds the Debwizard integer column to MLD005 and MLDReservedInvoice, each only when the table
    ''' exists and lacks the column.
    ''' </summary>
    Private Function Check23() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "23"
            sTableName = "MLD005"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debwizard'")

                ' If the fieldname exist, no add needed
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' LONG is the Access 32-bit integer; SQL Server uses INT.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debwizard LONG "
                    Else
                        sSQL = "ALTER TABLE dbo.MLD005 ADD Debwizard [INT] "
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debwizard'")

                ' If the fieldname exist, no add needed
                Dim bMark As Boolean = drFound.Length <= 0
                ' Decided separately from MLD005, so a database where only one table has the
                ' column is completed.
                If bMark Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debwizard LONG "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debwizard [INT] "
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Fills an empty Debgoods on ESR postings with the sum of amount, VAT and other amount.
    ''' </summary>
    Private Function Check13() As Boolean

        Dim bReturn As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim sSQL As String


        Try
            ' Checks the table through TableExists rather than the schema snapshot; a missing
            ' MLD005 returns False without running the update.
            If Not BLLDF.TableExists(1, "MLD005") Then
                Exit Function
            End If

            sSQL = "UPDATE MLD005 SET MLD005.Debgoods = "
            sSQL += "[debamount]+ "
            ' IIf(IsNull(...)) turns a missing VAT or other amount into 0 so the sum is not Null:
            ' 100 plus Null VAT plus 5 gives 105.
            sSQL += "IIf(IsNull([Debvatamount]),0,[Debvatamount])+ "
            sSQL += "IIf(IsNull([Debotheramount]),0,[Debotheramount]) "
            sSQL += "WHERE (((MLD005.Debgoods) Is Null) AND "
            ' Like with * is the Access wildcard, matching any Debtext starting with ESR.
            sSQL += "((MLD005.Debtext) Like 'ESR*'));"
            BLLDF.ExecuteSQL(1, sSQL)

            ' True once the update ran without an exception.
            Check13 = True
            Exit Function

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Replaces Null CurExchGrp values in MLF010 with an empty string, so later comparisons against
    ''' '' also match them.
    ''' </summary>
    Private Function Check12() As Boolean

        Dim bReturn As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim sSQL As String


        Try
            sSQL = "UPDATE MLF010 SET MLF010.CurExchGrp = ''"
            sSQL += "WHERE (([MLF010].[CurExchGrp] Is Null));"
            BLLDF.ExecuteSQL(1, sSQL)

            ' True when the UPDATE returned without an exception.
            Check12 = True
            Exit Function

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Deletes the MLCTF rows whose Code starts with ARR; the callers run it only when the old
    ''' version's leading number is below 3.
    ''' </summary>
    Private Function Check9() As Boolean
        Dim bReturn As Boolean

        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "9"
            sStep = "Deleting Field"
            sDescription = "ARRxx entries"
            sTableName = "MLCTF"

            ' Left([Code],3) = 'ARR' picks codes such as ARR01 and ARRX.
            sSQL = "DELETE Left([Code],3) AS Expr1 From MLCTF WHERE (((Left([Code],3))='ARR'));"
            BLLDF.ExecuteSQL(1, sSQL)

            ' True once the delete returned without an exception.
            Check9 = True
            Exit Function

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Looks for the report row with Module 5, Report 3 and Key 0 in [Report Names] and contains an
    ''' insert of a matching row.
    ''' </summary>
    Private Function Check8() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim rs1 As DataView
        Dim nReports As Integer
        Dim nCounter As Integer
        Dim TableName As String
        Dim sFieldName As String
        Dim sSQL As String
        Dim arrTable(0) As String

        Try
            TableName = "Report Names"
            sFieldName = "8"
            sSQL = "SELECT [Report Names].* FROM [Report Names] "
            ' All report rows are loaded, and the search happens in memory through RowFilter.
            rs1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            rs1.RowFilter = ""
            ' The filter names three columns; the row counts as present only when all three match.
            rs1.RowFilter = "Module = 5 AND Report = 3 AND Key = 0"
            ' True when no row matches.
            bReturn = rs1.Count <= 0
            If Not bReturn Then
                ' With a match, a Module other than 5 would also count as absent; with the filter
                ' above, a matching row always has Module 5.
                bReturn = ((Val(rs1(0)("Module").ToString)) <> 5)
            End If
            bReturn = False
            ' The block below builds one row through CreateutField and adds it with AddData.
            If bReturn Then
                TableName = "REMINDER.LST"
                arrTable = New String(0) {"REMINDER.LST"}
                ' A single pass: nCounter is 0, so Report becomes 3 and the file name is the only
                ' entry of arrTable.
                For nCounter = 0 To 0
                    Dim objdf As New quanoNex.CreateutField(g_nDatabaseType, "")

                    objdf.SetSQLFields("Module", 5, 0)
                    ' Report number is nCounter + 3, passed as text.
                    objdf.SetSQLFields("Report", CStr(nCounter + 3), 0)
                    objdf.SetSQLFields("Name", "Reminder", 1)
                    objdf.SetSQLFields("Filename", arrTable(nCounter), 1)
                    ' True is passed as text through CStr, as all values are here.
                    objdf.SetSQLFields("Default", CStr(True), 3)
                    objdf.SetSQLFields("Entered By", "ARPRO", 1)
                    ' The entry date is today's date at run time.
                    objdf.SetSQLFields("Date Entered", CStr(Today), 2)
                    arrField = Nothing
                    ' A fresh field list is taken for each row so no values from an earlier row
                    ' remain.
                    arrField = objdf.GetSQLFields()
                    ' Adds the row to [Report Names] through the shared helper.
                    BLLDF.AddData(1, arrField, "Report Names")
                Next
            End If

            arrTable = Nothing
            ' True when the lookup ran without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the 10-character Debvouchint column to MLD005 and MLDReservedInvoice when missing.
    ''' </summary>
    Private Function Check34() As Boolean
        Dim drFound() As DataRow
        Dim bReturn As Boolean
        Dim nLength As Integer

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debvouchint'")
            ' Here the column test alone decides; there is no separate test for the table.
            bReturn = drFound.Length <= 0
            sFieldName = "34"
            sTableName = "MLD005"
            If bReturn Then
                sStep = "Adding Field"
                sDescription = "Debvouchint"
                If g_nDatabaseType = 0 Then
                    ' Access text column; SQL Server uses NVARCHAR(10).
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN Debvouchint TEXT(10);"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD Debvouchint [NVARCHAR](10);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debvouchint'")
            ' Checked apart from MLD005, so each table gains the column independently.
            bReturn = drFound.Length <= 0
            sFieldName = "34"
            sTableName = "MLDReservedInvoice"
            If bReturn Then
                sStep = "Adding Field"
                sDescription = "Debvouchint"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debvouchint TEXT(10);"
                Else
                    ' The reserved-invoice statement addresses the table through dbo on SQL
                    ' Server, while the MLD005 one does not.
                    sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debvouchint [NVARCHAR](10);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the integer DebNoRemind column to MLD005 and MLDReservedInvoice when missing.
    ''' </summary>
    Private Function Check33() As Boolean
        Dim drFound() As DataRow
        Dim bReturn As Boolean
        Dim nLength As Integer

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebNoRemind'")
            ' A missing column row in the snapshot means the column is added.
            bReturn = drFound.Length <= 0

            sFieldName = "33"
            sTableName = "MLD005"
            If bReturn Then
                sStep = "Adding Field"
                sDescription = "DebNoRemind"
                If g_nDatabaseType = 0 Then
                    ' INT works as the type name in both branches.
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN DebNoRemind INT;"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD DebNoRemind [INT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' MLDReservedInvoice is tested separately, so one table can be completed alone.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'DebNoRemind'")
            bReturn = drFound.Length <= 0

            sFieldName = "33"
            sTableName = "MLDReservedInvoice"
            If bReturn Then
                sStep = "Adding Field"
                sDescription = "DebNoRemind"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN DebNoRemind INT;"
                Else
                    sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD DebNoRemind [INT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when both additions ran or were not needed.
            Return True


        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens [Frutt Info].[IC Code] to 100 characters when the schema reports it shorter.
    ''' </summary>
    Private Function Check30() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sTableName = "Frutt Info"
            sFieldName = "3"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'Frutt Info'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'Frutt Info' AND COLUMN_NAME = 'IC Code'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bCond1 As Boolean = nLength < 100
                ' nLength stays 0 when IC Code is absent from the snapshot. After Check28 has
                ' added the column in this run, that 0 still triggers the ALTER, which sets the
                ' same 100 characters again.
                If bCond1 Then
                    If g_nDatabaseType = 0 Then
                        ' Brackets are needed because both the table name and the column name
                        ' contain spaces.
                        sSQL = "ALTER TABLE [Frutt Info] ALTER COLUMN [IC Code] TEXT(100);"
                    Else
                        sSQL = "ALTER TABLE [Frutt Info] ALTER COLUMN [IC Code] [NVARCHAR](100);"
                    End If

                    ' Widening in place keeps existing values.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True unless the lookup or the ALTER threw.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the DebspecialVAT BIT column to MLD005 and MLDReservedInvoice when missing.
    ''' </summary>
    Private Function Check29() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nCounter As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try

            sTableName = "MLD005"
            sFieldName = "29"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebspecialVAT'")

                ' If the fieldname exist, no add needed
                Dim bCondition3 As Boolean = drFound.Length <= 0
                ' True when the snapshot has no DebspecialVAT row for MLD005.
                If bCondition3 Then
                    ' The loop makes a single pass with one Select case, so exactly one statement
                    ' is built.
                    For nCounter = 1 To 1
                        Select Case nCounter
                            Case 1
                                sStep = "Adding field"
                                sFieldName = "DebspecialVAT"
                                If g_nDatabaseType = 0 Then
                                    ' Access nullable BIT with default 0; the SQL Server form
                                    ' fills existing rows with 0 because the column is NOT NULL.
                                    sSQL = "ALTER TABLE MLD005 ADD COLUMN DebspecialVAT BIT DEFAULT 0 NULL;"
                                Else
                                    sSQL = "ALTER TABLE MLD005 ADD DebspecialVAT [BIT] NOT NULL DEFAULT 0;"
                                End If


                        End Select
                        ' The length test skips ExecuteSQL when no statement was built.
                        If Len(sSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, sSQL)
                        End If
                    Next
                End If
            End If

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'DebspecialVAT'")

                ' If the fieldname exist, no add needed
                Dim bCondition4 As Boolean = drFound.Length <= 0
                ' Same addition for the reserved-invoice table, decided separately.
                If bCondition4 Then
                    For nCounter = 1 To 1
                        Select Case nCounter
                            Case 1
                                sStep = "Adding field"
                                sFieldName = "DebspecialVAT"
                                If g_nDatabaseType = 0 Then
                                    sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN DebspecialVAT BIT DEFAULT 0 NULL;"
                                Else
                                    ' The SQL Server form addresses the table through dbo.
                                    sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD DebspecialVAT [BIT] NOT NULL DEFAULT 0;"
                                End If


                        End Select

                        ' Runs only when the statement above was built.
                        If Len(sSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, sSQL)
                        End If
                    Next
                End If
            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the 100-character [IC Code] column to [Frutt Info] when the table exists and the column
    ''' is missing.
    ''' </summary>
    Private Function Check28() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nCounter As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sTableName = "Frutt Info"
            sFieldName = "28"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'Frutt Info'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'Frutt Info' AND COLUMN_NAME = 'IC Code'")

                ' If the fieldname exist, no add needed
                Dim bCondition3 As Boolean = drFound.Length <= 0
                ' True when the snapshot has no IC Code row.
                If bCondition3 Then
                    ' A single pass building one ADD statement.
                    For nCounter = 1 To 1
                        Select Case nCounter
                            Case 1
                                sStep = "Adding field"
                                sFieldName = "IC Code"
                                If g_nDatabaseType = 0 Then
                                    ' Created at the width Check30 later enforces, so on a new
                                    ' column that check changes nothing.
                                    sSQL = "ALTER TABLE [Frutt Info] ADD COLUMN [IC Code] TEXT(100);"
                                Else
                                    sSQL = "ALTER TABLE [Frutt Info] ADD [IC Code] [NVARCHAR](100);"
                                End If


                        End Select

                        ' Skips execution when no statement was built.
                        If Len(sSQL) > 0 Then
                            BLLDF.ExecuteSQL(1, sSQL)
                        End If
                    Next
                    bAddText = True
                End If
            End If

            ' True once the addition ran or was not needed.
            Check28 = True
            Exit Function

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens Debtext to 50 characters in MLD005 and MLDReservedInvoice when the schema reports it
    ''' shorter.
    ''' </summary>
    Private Function Check27() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sTableName = "MLD005"
            sFieldName = "27"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                '   Current Field Name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debtext'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then

                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bCond1 As Boolean = nLength < 50
                ' A column reported at 40 is widened; one at 50 or more is left alone.
                If bCond1 Then
                    If g_nDatabaseType = 0 Then
                        ' Altering the column keeps its existing text.
                        sSQL = "ALTER TABLE MLD005 ALTER COLUMN Debtext TEXT(50);"
                    Else
                        sSQL = "ALTER TABLE MLD005 ALTER COLUMN Debtext [NVARCHAR](50);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' nLength is reread from this table's own schema row, so its test is independent of
            ' MLD005.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debtext'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bCond1 As Boolean = nLength < 50
                ' An absent Debtext row leaves nLength as the value read for MLD005 or 0, since it
                ' is not reset.
                If bCond1 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ALTER COLUMN Debtext TEXT(50);"
                    Else
                        ' The SQL Server form addresses this table through dbo.
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ALTER COLUMN Debtext [NVARCHAR](50);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the 50-character Bkgtext1 column to MLG005 and MLG005T, looping over the two table
    ''' names.
    ''' </summary>
    Private Function Check26() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nCounter As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sFieldName = "26"

            ' Pass 1 handles MLG005 and pass 2 handles MLG005T with identical statements.
            For nCounter = 1 To 2

                If nCounter = 1 Then
                    sTableName = "MLG005"
                Else
                    sTableName = "MLG005T"
                End If

                ' Check table name
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")
                ' If table name exist, then check the fieldname

                If (drFound.Length > 0) Then
                    ' If the fieldname exist, no add needed
                    drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = 'Bkgtext1'")

                    ' True when the snapshot has no Bkgtext1 row for the current table.
                    Dim bCheck As Boolean = drFound.Length <= 0
                    If bCheck Then
                        sStep = "Adding field"
                        If g_nDatabaseType = 0 Then
                            ' The table name is concatenated without brackets, which works because
                            ' neither name contains a space.
                            sSQL = "ALTER TABLE " & sTableName & " ADD COLUMN Bkgtext1 TEXT(50) "
                        Else
                            sSQL = "ALTER TABLE " & sTableName & " ADD Bkgtext1 [NVARCHAR](50) "
                        End If
                        ' Each table is altered in its own pass, so a table missing from the
                        ' database is skipped by the test above.
                        BLLDF.ExecuteSQL(1, sSQL)
                    End If
                    bAddText = True
                End If

            Next

            ' True once both passes ran without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the integer CusBESR column to the MLC001 customer table when missing.
    ''' </summary>
    Private Function Check25() As Boolean
        Dim drFound() As DataRow
        Dim bReturn As Boolean
        Dim nLength As Integer

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'CusBESR'")
            ' Only the column test is used; there is no separate table test.
            bReturn = drFound.Length <= 0
            sFieldName = "25"
            sTableName = "MLC001"
            If bReturn Then
                sStep = "Adding Field"
                sDescription = "CusBESR"

                If g_nDatabaseType = 0 Then
                    ' LONG in Access, INT in SQL Server.
                    sSQL = "ALTER TABLE MLC001 ADD COLUMN CusBESR LONG;"
                Else
                    sSQL = "ALTER TABLE MLC001 ADD CusBESR [INT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when the addition ran or was not needed.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds a 10-character Bkgvoucher1 to MLG005 and MLG005T when missing, then fills every empty
    ''' Bkgvoucher1 from Bkgvoucher.
    ''' </summary>
    Private Function Check24() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nCounter As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sFieldName = "24"

            ' Pass 1 is MLG005, pass 2 is MLG005T.
            For nCounter = 1 To 2

                If nCounter = 1 Then
                    sTableName = "MLG005"
                Else
                    sTableName = "MLG005T"
                End If

                ' Check table name
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")

                ' If table name exist, then check the fieldname
                If drFound.Length > 0 Then

                    ' If the fieldname exist, no add needed
                    drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = 'Bkgvoucher1'")

                    Dim bMark As Boolean = drFound.Length <= 0
                    ' True when the snapshot lacks Bkgvoucher1 for this table.
                    If bMark Then
                        sStep = "Adding field"
                        If g_nDatabaseType = 0 Then
                            ' Created as text so it can hold the voucher in the text form the
                            ' booking correctors compare with MLD005.Debvoucher.
                            sSQL = "ALTER TABLE " & sTableName & " ADD COLUMN Bkgvoucher1 TEXT(10) "
                        Else
                            sSQL = "ALTER TABLE " & sTableName & " ADD Bkgvoucher1 [NVARCHAR](10) "
                        End If

                        BLLDF.ExecuteSQL(1, sSQL)
                        bAddText = True
                    End If

                End If

            Next

            '   Current Field Name
            sStep = "Updating field"
            ' The backfill below runs on every call, not only after the column was added; it
            ' touches only rows whose Bkgvoucher1 is Null or empty.
            sDescription = "Bkgvoucher1"
            If g_nDatabaseType = 0 Then
                ' Format(...,'@') converts the Access value to text before storing it; a voucher
                ' 1234 becomes "1234".
                sSQL = "UPDATE MLG005T SET MLG005T.Bkgvoucher1 = Format(MLG005T.[Bkgvoucher],'@') WHERE (((MLG005T.Bkgvoucher1) Is Null Or (MLG005T.Bkgvoucher1)=''));"
            Else
                ' SQL Server converts the value implicitly on assignment.
                sSQL = "UPDATE MLG005T SET MLG005T.Bkgvoucher1 = MLG005T.[Bkgvoucher] WHERE (((MLG005T.Bkgvoucher1) Is Null Or (MLG005T.Bkgvoucher1)=''));"

            End If
            ' MLG005T is backfilled first, then MLG005; CorrectMLG005 and CorrectMLG005T find
            ' booking lines only where this column is filled.
            BLLDF.ExecuteSQL(1, sSQL)

            If g_nDatabaseType = 0 Then
                sSQL = "UPDATE MLG005 SET MLG005.Bkgvoucher1 = Format(MLG005.[Bkgvoucher],'@') WHERE (((MLG005.Bkgvoucher1) Is Null Or (MLG005.Bkgvoucher1)=''));"
            Else
                sSQL = "UPDATE MLG005 SET MLG005.Bkgvoucher1 = MLG005.[Bkgvoucher] WHERE (((MLG005.Bkgvoucher1) Is Null Or (MLG005.Bkgvoucher1)=''));"
            End If
            ' Same backfill for MLG005.
            BLLDF.ExecuteSQL(1, sSQL)

            ' True once both backfills ran without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds three 30-character text columns VattextB, Vattext2B and Vattext3B to MLG004 when
    ''' VattextB is missing.
    ''' </summary>
    Private Function Check22() As Boolean
        Dim drFound() As DataRow
        Dim bReturn As Boolean
        Dim nLength As Integer

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            '   Current Field Name
            sFieldName = "22"
            sTableName = "MLG004"
            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLG004'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' If the fieldname exist, no add needed
                drFound = dtTemp.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'VattextB'")
                ' Only VattextB is tested; its presence stands for all three columns.
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    sStep = "Adding field"
                    If g_nDatabaseType = 0 Then
                        ' Added one at a time, each with its own statement.
                        sSQL = "ALTER TABLE MLG004 ADD COLUMN VattextB TEXT(30) "
                    Else
                        sSQL = "ALTER TABLE MLG004 ADD VattextB [NVARCHAR](30) "
                    End If

                    ' Statements run in order VattextB, Vattext2B, Vattext3B; if one call throws,
                    ' the rest are skipped and the step returns False.
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG004 ADD COLUMN Vattext2B TEXT(30) "
                    Else
                        sSQL = "ALTER TABLE MLG004 ADD Vattext2B [NVARCHAR](30) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLG004 ADD COLUMN Vattext3B TEXT(30) "
                    Else
                        sSQL = "ALTER TABLE MLG004 ADD Vattext3B [NVARCHAR](30) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    bAddText = True
                End If

            End If

            ' True when all three were added or VattextB already existed.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Widens MLC001.Cusname to 50 characters when the schema reports it shorter.
    ''' </summary>
    Private Function Check20() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sTableName = "MLC001"
            sFieldName = "20"
            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                '   Current Field Name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusname'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then

                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bCond1 As Boolean = nLength < 50
                ' nLength is 0 when Cusname is absent from the snapshot, which also triggers the
                ' ALTER.
                If bCond1 Then
                    If g_nDatabaseType = 0 Then
                        ' Widening keeps the stored names.
                        sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusname TEXT(50);"
                    Else
                        sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusname [NVARCHAR](50);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            ' True unless the lookup or the ALTER threw.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds two groups of customer columns to MLC001: Inactive, Lock and Cusship when Inactive is
    ''' missing, and Cuscorradnum and Cuscorracokey when Cuscorradnum is missing.
    ''' </summary>
    Private Function Check19() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim bCond1 As Boolean
        Dim bCond2 As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "1"

            ' Both tests are taken from the snapshot before any ALTER runs.
            sTableName = "MLC001"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Inactive'")
                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cuscorradnum'")
                ' If the fieldname exist, no add needed
                bCond2 = drFound.Length <= 0

                ' If the fieldname does not exist, then add the field
                If bCond1 Then

                    ' The first group is added together because only Inactive is tested for it.
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; the SQL Server form is NOT NULL DEFAULT 0 and fills
                        ' existing rows with 0.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Inactive [BIT] NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Lock gets the same BIT definition as Inactive.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Lock BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Lock [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Cusship is a 50-character text column.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cusship TEXT(50) "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cusship [NVARCHAR](50) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                ' Decided independently of the first group.
                If bCond2 Then
                    sStep = "Adding field"
                    If g_nDatabaseType = 0 Then
                        ' Both link columns are 32-bit integers: LONG in Access, INT in SQL
                        ' Server.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cuscorradnum LONG "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cuscorradnum [INT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cuscorracokey LONG "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cuscorracokey [INT] "
                    End If
                    ' Second column of the group, added right after the tested one.
                    BLLDF.ExecuteSQL(1, sSQL)

                    bAddText = True
                End If

            End If

            ' True when both groups were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds four pairs of 10-character columns, DebCC1 to DebCC4 and DebCO1 to DebCO4, to MLD005
    ''' and MLDReservedInvoice when DebCC1 is missing.
    ''' </summary>
    Private Function Check18() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer
        Dim nCounter As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Dim sFieldVar1 As String
        Dim sFieldVar2 As String

        Try
            sFieldName = "18"
            sTableName = "MLD005"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Only DebCC1 is tested; its presence stands for all eight columns.
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebCC1'")

                ' If the fieldname does not exist, then add the field
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    sStep = "Adding field"


                    ' Four passes, each adding one DebCC column and its DebCO partner.
                    For nCounter = 1 To 4
                        ' Format with no pattern turns the counter into plain digits, so pass 3
                        ' gives DebCC3 and DebCO3.
                        sFieldVar1 = "DebCC" & Format(nCounter)
                        sFieldVar2 = "DebCO" & Format(nCounter)
                        If g_nDatabaseType = 0 Then
                            ' The same statement shape serves all eight columns, only the name
                            ' changes.
                            sSQL = "ALTER TABLE MLD005 ADD COLUMN " & sFieldVar1 & " TEXT(10) "
                        Else
                            sSQL = "ALTER TABLE MLD005 ADD " & sFieldVar1 & " [NVARCHAR](10) "
                        End If
                        ' DebCCn is added before DebCOn in each pass.
                        BLLDF.ExecuteSQL(1, sSQL)

                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE MLD005 ADD COLUMN " & sFieldVar2 & " TEXT(10) "
                        Else
                            sSQL = "ALTER TABLE MLD005 ADD " & sFieldVar2 & " [NVARCHAR](10) "
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    Next

                    bAddText = True
                End If

            End If

            ' The reserved-invoice table gets the same eight columns, decided by its own DebCC1
            ' test.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Tested separately, so one table can be completed while the other already has the
                ' columns.
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'DebCC1'")

                ' If the fieldname does not exist, then add the field
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    sStep = "Adding field"


                    ' Same four passes for MLDReservedInvoice.
                    For nCounter = 1 To 4
                        sFieldVar1 = "DebCC" & Format(nCounter)
                        sFieldVar2 = "DebCO" & Format(nCounter)
                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN " & sFieldVar1 & " TEXT(10) "
                        Else
                            ' The SQL Server form addresses this table through dbo.
                            sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD " & sFieldVar1 & " [NVARCHAR](10) "
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)

                        If g_nDatabaseType = 0 Then
                            sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN " & sFieldVar2 & " TEXT(10) "
                        Else
                            sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD " & sFieldVar2 & " [NVARCHAR](10) "
                        End If
                        BLLDF.ExecuteSQL(1, sSQL)
                    Next

                    bAddText = True
                End If

            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens MLG004.Vatcat to 4 characters when the schema reports it shorter, dropping and
    ''' recreating its index around the change.
    ''' </summary>
    Private Function Check17() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer, nCounter As Short
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sTableName = "MLG004"
            sFieldName = "15"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLG004'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' The length of Vatcat decides whether anything runs.
                drFound = dtTemp.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatcat'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bCond1 As Boolean = nLength < 4
                ' A category column of 3 characters is widened; one of 4 or more is left alone.
                If bCond1 Then

                    ' Three statements in a fixed order: drop the index, alter the column,
                    ' recreate the index.
                    For nCounter = 0 To 2
                        Select Case nCounter
                            Case 0
                                ' The index is dropped first because an indexed column cannot be
                                ' altered while the index depends on it.
                                sSQL = "DROP INDEX VatCatKey ON MLG004"

                            Case 1
                                If g_nDatabaseType = 0 Then
                                    ' Widening keeps existing category codes.
                                    sSQL = "ALTER TABLE MLG004 ALTER COLUMN Vatcat TEXT(4);"
                                Else
                                    sSQL = "ALTER TABLE MLG004 ALTER COLUMN Vatcat [NVARCHAR](4);"
                                End If

                            Case 2
                                If g_nDatabaseType = 0 Then
                                    ' WITH PRIMARY makes the recreated Access index the table's
                                    ' primary key.
                                    sSQL = "CREATE INDEX VatcatKey ON MLG004 (Vatcat) WITH PRIMARY;"
                                Else
                                    ' SQL Server recreates it as a nonclustered index on the
                                    ' PRIMARY filegroup.
                                    sSQL = "CREATE NONCLUSTERED INDEX VatcatKey ON MLG004 (Vatcat) ON [PRIMARY];"
                                End If

                        End Select

                        ' One call per pass; if a call throws, the remaining statements are
                        ' skipped and the step returns False.
                        BLLDF.ExecuteSQL(1, sSQL)
                    Next

                    bAddText = True
                End If

            End If

            ' True when the snapshot showed no need or all three statements ran.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Widens Debvatcat to 4 characters in MLD005 and MLDReservedInvoice, matching the MLG004
    ''' category width.
    ''' </summary>
    Private Function Check16() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sTableName = "MLD005"
            sFieldName = "15"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debvatcat'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Converted to Integer; a Null length throws and the step returns False.
                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bMark As Boolean = nLength < 4
                ' A 3-character column is widened; 4 or more is left alone.
                If bMark Then
                    If g_nDatabaseType = 0 Then
                        ' Widening keeps existing codes.
                        sSQL = "ALTER TABLE MLD005 ALTER COLUMN Debvatcat TEXT(4);"
                    Else
                        sSQL = "ALTER TABLE MLD005 ALTER COLUMN Debvatcat [NVARCHAR](4);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                End If

            End If

            ' The reserved-invoice table is tested against its own schema row.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debvatcat'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then

                    ' Overwrites the MLD005 length only when this table's Debvatcat row exists.
                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bMark As Boolean = nLength < 4
                ' Without a schema row for this table's column, the value from MLD005 decides.
                If bMark Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ALTER COLUMN Debvatcat TEXT(4);"
                    Else
                        ' The SQL Server form addresses this table through dbo.
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ALTER COLUMN Debvatcat [NVARCHAR](4);"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Widens MLC001.Cusvatcat to 4 characters when the schema reports it shorter, matching the
    ''' category width used elsewhere.
    ''' </summary>
    Private Function Check15() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bReturn As Boolean
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sTableName = "MLC001"
            sFieldName = "15"
            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusvatcat'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")
                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bMark As Boolean = nLength < 4
                ' A zero length from an absent schema row also triggers the ALTER.
                If bMark Then
                    If g_nDatabaseType = 0 Then
                        ' Widening keeps existing codes.
                        sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusvatcat TEXT(4)"
                    Else
                        sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusvatcat [NVARCHAR](4)"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            ' True unless the lookup or the ALTER threw.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds UseSelectedPrinter to [Report Names], then three Branch text columns to [Report Names]
    ''' and [Report Names 1].
    ''' </summary>
    Private Function Check10() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bCond1 As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sTableName As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""

        Try

            sTableName = "Report Names"
            sFieldName = "10"

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'Report Names'")
            ' If table name exist, then check the fieldname

            If drFound.Length > 0 Then

                ' Tested only when the snapshot lists the table.
                drFound = dtTemp.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'UseSelectedPrinter'")
                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0
                If bCond1 Then
                    sFieldName = "UseSelectedPrinter"
                    sStep = "Adding Field"

                    If g_nDatabaseType = 0 Then
                        ' Brackets are needed around the table name because it contains a space.
                        sSQL = "ALTER TABLE [Report Names] ADD COLUMN UseSelectedPrinter BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Report Names] ADD UseSelectedPrinter [BIT] NOT NULL DEFAULT 0;"
                    End If

                    ' Executed only when the column was missing.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

            End If

            ' Branch1P is tested; its absence stands for all three Branch columns of the table.
            drFound = dtTemp.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'Branch1P'")
            If drFound.Length <= 0 Then
                bCond1 = True
            End If
            If bCond1 Then

                If g_nDatabaseType = 0 Then
                    ' MEMO in Access and ntext in SQL Server are unbounded text columns.
                    sSQL = "ALTER TABLE [Report Names] ADD COLUMN Branch1P MEMO;"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names] ADD Branch1P [ntext];"
                End If
                ' The three columns are added in order Branch1P, Branch2P, Branch3P.
                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Report Names] ADD COLUMN Branch2P MEMO;"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names] ADD Branch2P [ntext];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Report Names] ADD COLUMN Branch3P MEMO;"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names] ADD Branch3P [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' The same three columns for the second report table, decided by its own Branch1P
            ' test.
            drFound = dtTemp.Select("TABLE_NAME = 'Report Names 1' AND COLUMN_NAME = 'Branch1P'")
            If drFound.Length <= 0 Then
                bCond1 = True
            End If
            If bCond1 Then

                If g_nDatabaseType = 0 Then
                    ' Same MEMO and ntext definitions for [Report Names 1].
                    sSQL = "ALTER TABLE [Report Names 1] ADD COLUMN Branch1P MEMO;"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names 1] ADD Branch1P [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Report Names 1] ADD COLUMN Branch2P MEMO;"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names 1] ADD Branch2P [ntext];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Report Names 1] ADD COLUMN Branch3P MEMO;"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names 1] ADD Branch3P [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' True when the statements ran without an exception.
            Return True


        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds Debpartial (BIT) and Debpartialamount (floating point) to MLD005 and then to
    ''' MLDReservedInvoice when missing.
    ''' </summary>
    Private Function Check7() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bCond1 As Boolean, bCond2 As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sTableName As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""

        Try
            ' Both columns are tested before any ALTER runs.
            sTableName = "MLD005"
            sFieldName = "7"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then


                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debpartial'")

                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debpartialamount'")

                ' If the fieldname exist, no add needed
                bCond2 = drFound.Length <= 0
            End If

            ' Each column is added on its own test, so a table with only one of them gains the
            ' other.
            sStep = "Adding Field"

            ' If the fieldname does not exist, then add the field
            If bCond1 Then
                sFieldName = "Debpartial"
                If g_nDatabaseType = 0 Then
                    ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0, which fills existing
                    ' rows with 0.
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN Debpartial BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD Debpartial [BIT] NOT NULL DEFAULT 0;"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' If the fieldname does not exist, then add the field
            If bCond2 Then
                sFieldName = "Debpartialamount"
                If g_nDatabaseType = 0 Then
                    ' DOUBLE in Access and FLOAT in SQL Server both hold an 8-byte floating-point
                    ' amount.
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN Debpartialamount DOUBLE;"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD Debpartialamount [FLOAT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debpartial'")

                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debpartialamount'")

                ' If the fieldname exist, no add needed
                bCond2 = drFound.Length <= 0
            End If

            ' The second table repeats the same pair of tests with its own schema rows.
            sStep = "Adding Field"

            ' If the fieldname does not exist, then add the field
            If bCond1 Then
                sFieldName = "Debpartial"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debpartial BIT DEFAULT 0 NULL;"
                Else
                    ' SQL Server addresses the table through dbo.
                    sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debpartial [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' If the fieldname does not exist, then add the field
            If bCond2 Then
                sFieldName = "Debpartialamount"
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debpartialamount DOUBLE;"
                Else
                    ' Floating-point amount column, as for MLD005.
                    sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debpartialamount [FLOAT];"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Widens MLC001.Cuszipc to 10 characters when the schema reports it shorter, dropping and
    ''' recreating its index around the change.
    ''' </summary>
    Private Function Check6() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer, nCounter As Short
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sTableName = "MLC001"
            sFieldName = "6"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' The length of Cuszipc decides whether anything runs.
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cuszipc'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bMark As Boolean = nLength < 10
                ' A postcode column of 8 characters is widened; 10 or more is left alone.
                If bMark Then

                    ' Drop, alter and recreate, in that order, one statement per pass.
                    For nCounter = 0 To 2
                        Select Case nCounter
                            Case 0
                                ' The index must be gone before the indexed column can be altered.
                                sSQL = "DROP INDEX CuszipcKey ON MLC001"

                            Case 1
                                If g_nDatabaseType = 0 Then
                                    ' Widening keeps existing postcodes.
                                    sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cuszipc TEXT(10);"
                                Else
                                    sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cuszipc [NVARCHAR](10);"
                                End If
                            Case 2
                                If g_nDatabaseType = 0 Then
                                    ' The recreated Access index is an ordinary index, not a
                                    ' primary key.
                                    sSQL = "CREATE INDEX CuszipcKey ON MLC001 (Cuszipc);"
                                Else
                                    ' SQL Server recreates it as a nonclustered index on the
                                    ' PRIMARY filegroup.
                                    sSQL = "CREATE NONCLUSTERED INDEX CuszipcKey ON MLC001 (Cuszipc) ON [PRIMARY];"
                                End If

                        End Select

                        ' If one call throws, later statements are skipped and the step returns
                        ' False.
                        BLLDF.ExecuteSQL(1, sSQL)

                    Next
                End If
            End If

            ' True when nothing was needed or all three statements ran.
            Return True

        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Adds Cusdisccat to MLC001 and DebTranNr to MLD005 and MLDReservedInvoice when missing.
    ''' </summary>
    Private Function Check5() As Boolean
        Dim bCond1 As Boolean, bCond2 As Boolean, bReturn As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim drFound() As DataRow

        Dim rsTemp As DataView = Nothing
        Dim rs1 As DataView = Nothing
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Dim rsFields As DataView = Nothing


        Try
            sFieldName = "5"

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' The table test comes before the column test, so a database without MLC001 gets no
            ' ALTER.
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusdisccat'")
                ' True when MLC001 lacks Cusdisccat.
                bCond1 = drFound.Length <= 0
            End If

            ' Check the field name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            If drFound.Length > 0 Then
                ' DebTranNr is the booking-number link that Step1 copies and Step2 passes to the
                ' booking correctors.
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebTranNr'")

                ' If the fieldname exist, no add needed
                bCond2 = drFound.Length <= 0
            End If

            ' Both MLC001 and MLD005 tests are done before either ALTER runs.
            sStep = "Adding Field"

            If bCond1 Then
                sTableName = "MLC001"
                sFieldName = "Cusdisccat"
                ' If the fieldname does not exist, then add the field
                If g_nDatabaseType = 0 Then
                    ' SHORT in Access and SMALLINT in SQL Server both store a 16-bit integer.
                    sSQL = "ALTER TABLE MLC001 ADD COLUMN Cusdisccat SHORT;"
                Else
                    sSQL = "ALTER TABLE MLC001 ADD Cusdisccat [SMALLINT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' If the fieldname does not exist, then add the field
            If bCond2 Then
                sTableName = "MLD005"
                sFieldName = "DebTranNr"
                sStep = "Adding Field"
                ' If the fieldname does not exist, then add the field
                If g_nDatabaseType = 0 Then
                    ' LONG in Access, INT in SQL Server.
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN DebTranNr LONG;"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD DebTranNr [INT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' bCond2 is reassigned from the reserved-invoice schema rows only when that table is
            ' listed.
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'DebTranNr'")

                ' If the fieldname exist, no add needed
                bCond2 = drFound.Length <= 0
            End If

            ' A true value left from the MLD005 test also leads here when MLDReservedInvoice is
            ' not in the snapshot.
            If bCond2 Then
                sTableName = "MLD005"
                sFieldName = "DebTranNr"
                sStep = "Adding Field"
                ' If the fieldname does not exist, then add the field
                If g_nDatabaseType = 0 Then
                    ' The reserved-invoice table gets the same integer column.
                    sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN DebTranNr LONG;"
                Else
                    sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD DebTranNr [INT];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when all additions ran or were not needed.
            Return True


        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Replaces the three Description columns of Reminders with Memo columns, copying their text,
    ''' and adds a Fee amount; runs only when Memo 1 is missing.
    ''' </summary>
    Private Function Check4() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bCond1 As Boolean, bReturn As Boolean

        Dim nCounter As Integer, nCounter1 As Integer
        Dim drFound() As DataRow

        Dim rsField As DataView = Nothing
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            sTableName = "Reminders"
            sFieldName = "4"

            ' Check table name

            drFound = dtTemp.Select("TABLE_NAME = 'Reminders'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'Reminders' AND COLUMN_NAME = 'Memo 1'")
                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' Memo 1 stands for the whole conversion; once it exists the step does nothing.
                If bCond1 Then
                    ' If the fieldname does not exist, then add the field
                    For nCounter = 1 To 4
                        ' Passes 1 to 3 convert one Description column each; pass 4 adds Fee.
                        Select Case nCounter

                            Case 1, 2, 3
                                ' Three inner steps per column, in an order that keeps the data:
                                ' add the new column, copy into it, then drop the old one.
                                For nCounter1 = 1 To 3

                                    Select Case nCounter1
                                        Case 1 ' Add New Field
                                            ' Format with no pattern gives the digit, so pass 2
                                            ' names the new column Memo 2.
                                            sFieldName = "Memo " & Format(nCounter)
                                            sStep = "Adding Field"
                                            If g_nDatabaseType = 0 Then
                                                ' LONGTEXT and NTEXT are unbounded text, so text
                                                ' copied from the shorter Description column always
                                                ' fits.
                                                sSQL = "ALTER TABLE Reminders ADD COLUMN [" & sFieldName & "] LONGTEXT;"
                                            Else
                                                sSQL = "ALTER TABLE Reminders ADD [" & sFieldName & "] [NTEXT];"
                                            End If

                                        Case 2
                                            sStep = "Updating Field"
                                            ' sFieldName still holds the Memo name from the first
                                            ' inner step, so Memo 2 receives Description 2.
                                            sSQL = "UPDATE Reminders SET [" & sFieldName & "] = [Description " & Format(nCounter) & "];"

                                        Case 3
                                            sFieldName = "Description " & Format(nCounter)
                                            sStep = "Deleting Field"
                                            ' The old column is dropped only after its text was
                                            ' copied; reversing these steps would lose it.
                                            sSQL = "ALTER TABLE Reminders DROP Column [" & sFieldName & "];"

                                    End Select
                                    ' Runs the statement built for this inner step; an exception
                                    ' skips the rest and returns False.
                                    BLLDF.ExecuteSQL(1, sSQL)

                                Next

                            Case 4
                                sStep = "Adding Field"
                                sFieldName = "Fee"
                                If g_nDatabaseType = 0 Then
                                    ' Floating-point Fee column: DOUBLE in Access, FLOAT in SQL
                                    ' Server.
                                    sSQL = "ALTER TABLE Reminders ADD COLUMN Fee DOUBLE;"
                                Else
                                    sSQL = "ALTER TABLE Reminders ADD Fee [FLOAT];"
                                End If

                                BLLDF.ExecuteSQL(1, sSQL)

                        End Select
                    Next

                    bAddText = True
                End If

            End If

            ' True when nothing was needed or every statement ran.
            Return True

        Catch excpt As Exception

        End Try


    End Function

    ''' <summary>
    ''' Widens MLC001.Cusplace to 30 characters when the schema reports it shorter, dropping and
    ''' recreating its index around the change.
    ''' </summary>
    Private Function Check3() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer, nCounter As Short
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sTableName = "MLC001"
            sFieldName = "3"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' The length of Cusplace decides whether anything runs.
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusplace'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                End If

                ' If the existing field length is less than the required size
                ' Modify the fields definition to the current size
                Dim bMark As Boolean = nLength < 30
                ' A place name column of 25 characters is widened; 30 or more is left alone.
                If bMark Then
                    For nCounter = 0 To 2
                        Select Case nCounter
                            Case 0
                                ' The index goes first so the column can be altered.
                                sSQL = "DROP INDEX CusplaceKey ON MLC001"

                            Case 1
                                If g_nDatabaseType = 0 Then
                                    ' Widening keeps the stored place names.
                                    sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusplace TEXT(30);"
                                Else
                                    sSQL = "ALTER TABLE MLC001 ALTER COLUMN Cusplace [NVARCHAR](30);"
                                End If

                            Case 2
                                If g_nDatabaseType = 0 Then
                                    ' Recreated as an ordinary index in Access.
                                    sSQL = "CREATE INDEX CusplaceKey ON MLC001 (Cusplace);"
                                Else
                                    ' SQL Server recreates it as a nonclustered index on the
                                    ' PRIMARY filegroup.
                                    sSQL = "CREATE NONCLUSTERED INDEX CusplaceKey ON MLC001 (Cusplace) ON [PRIMARY]"
                                End If

                        End Select

                        ' If one statement throws, the rest are skipped and the step returns
                        ' False.
                        BLLDF.ExecuteSQL(1, sSQL)

                    Next

                End If

            End If

            ' True when nothing was needed or all three ran.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Upgrades MLD005 and MLDReservedInvoice to the multi-currency and reminder layout: adds
    ''' amount, VAT, currency and reminder columns, drops DebSH and Debsign, rebuilds DebvoudateKey
    ''' and, in MLD005, fills empty Debcurrency.
    ''' </summary>
    Private Function Check2() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim bCond1 As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sTableName = "MLD005"
            sFieldName = "2"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Debremindprinted is the last column this block adds, so its presence means a
                ' previous run completed; if a run stopped earlier, the block starts again from
                ' the first column.
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'Debremindprinted'")

                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' If the fieldname does not exist, then add the field
                If bCond1 Then
                    ' Columns are added one statement at a time in a fixed order.
                    sStep = "Adding field"


                    If g_nDatabaseType = 0 Then
                        ' Goods amount column as floating point.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debgoods DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debgoods [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0 fills existing rows
                        ' with 0.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debvatinclu BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debvatinclu [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Debvatp holds the VAT rate that CheckMLD005 compares with the category
                        ' rate.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debvatp DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debvatp [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Split flag that Check31 tests with <> 0.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debsplitflag BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debsplitflag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Three-letter currency code of the transaction.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debcurrency TEXT(3) "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debcurrency [NVARCHAR](3) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Three-letter code of the company-side currency, compared with
                        ' Debcurrency in CheckMLD005.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debcurrency1 TEXT(3) "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debcurrency1 [NVARCHAR](3) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Company-currency counterparts of the amounts: Debamount1, Debvatamount1,
                        ' Debotheramount1 and Debgoods1.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debamount1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debamount1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debvatamount1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debvatamount1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debotheramount1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debotheramount1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debgoods1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debgoods1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Exchange rate used to convert the transaction amounts into company
                        ' currency.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debexchrate DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debexchrate [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Flag for a fixed exchange rate, BIT with default 0.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debexchfixed BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debexchfixed [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Reminder level and printed count as 16-bit integers; Debremindprinted is
                        ' added last because it is the column tested above.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debremindlevel SMALLINT "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debremindlevel [SMALLINT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' The marker column; once this call succeeds the block will not run again.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN Debremindprinted SMALLINT "
                    Else
                        sSQL = "ALTER TABLE MLD005 ADD Debremindprinted [SMALLINT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' The drops come after all additions, so old columns are only removed once the
                    ' new layout is in place.
                    sStep = "Deleting field"
                    sDescription = "DebSH"

                    ' Drops DebSH from MLD005.
                    sSQL = "ALTER TABLE MLD005 DROP COLUMN DebSH"
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Drops Debsign from MLD005.
                    sSQL = "ALTER TABLE MLD005 DROP COLUMN Debsign"
                    BLLDF.ExecuteSQL(1, sSQL)


                    sDescription = "Debsign"

                    ' The index is dropped before being rebuilt over two columns.
                    sSQL = "DROP INDEX DebvoudateKey ON MLD005"
                    BLLDF.ExecuteSQL(1, sSQL)

                    sStep = "Deleting index"
                    sDescription = "DebvoudateKey"

                    sStep = "Adding Index"


                    sDescription = "DebvoudateKey"
                    ' Rebuilt over Debvoudate and Debvoucher together.
                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE INDEX DebvoudateKey on MLD005 (Debvoudate, Debvoucher) "
                    Else
                        ' SQL Server form: nonclustered on the PRIMARY filegroup.
                        sSQL = "CREATE NONCLUSTERED INDEX DebvoudateKey on MLD005 (Debvoudate, Debvoucher) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Existing rows get the company currency so no posting is left without one.
                    sStep = "Updating field"
                    sDescription = "Debcurrency"


                    If g_nDatabaseType = 0 Then
                        ' DISTINCTROW is Access syntax; the SQL Server branch uses a plain UPDATE
                        ' with the same SET and WHERE.
                        sSQL = "UPDATE DISTINCTROW MLD005 SET MLD005.Debcurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                        sSQL += "WHERE ((MLD005.Debcurrency Is Null)) OR ((MLD005.Debcurrency=''));"
                    Else
                        ' Single quotes in the company currency are doubled before it is placed in
                        ' the literal.
                        sSQL = "UPDATE MLD005 SET MLD005.Debcurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                        sSQL += "WHERE ((MLD005.Debcurrency Is Null)) OR ((MLD005.Debcurrency=''));"
                    End If

                    ' Only rows with a Null or empty Debcurrency are changed.
                    BLLDF.ExecuteSQL(1, sSQL)

                    bAddText = True

                End If


            End If

            ' The reserved-invoice table gets the same columns, drops and index, decided by its
            ' own Debremindprinted test.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' If the fieldname exist, no add needed
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'Debremindprinted'")

                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0


                ' If the fieldname does not exist, then add the field
                If bCond1 Then
                    ' Same column order as MLD005, so the two tables end with matching layouts.
                    sStep = "Adding field"


                    ' Each SQL Server statement for this table addresses it through dbo.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debgoods DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debgoods [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debvatinclu BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debvatinclu [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debvatp DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debvatp [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debsplitflag BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debsplitflag [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debcurrency TEXT(3) "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debcurrency [NVARCHAR](3) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debcurrency1 TEXT(3) "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debcurrency1 [NVARCHAR](3) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debamount1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debamount1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debvatamount1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debvatamount1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debotheramount1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debotheramount1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debgoods1 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debgoods1 [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debexchrate DOUBLE "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debexchrate [FLOAT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debexchfixed BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debexchfixed [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debremindlevel SMALLINT "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debremindlevel [SMALLINT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN Debremindprinted SMALLINT "
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD Debremindprinted [SMALLINT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    sStep = "Deleting field"
                    sDescription = "DebSH"

                    ' Old columns dropped after the new ones are in place.
                    sSQL = "ALTER TABLE MLDReservedInvoice DROP COLUMN DebSH"
                    BLLDF.ExecuteSQL(1, sSQL)

                    sSQL = "ALTER TABLE MLDReservedInvoice DROP COLUMN Debsign"
                    BLLDF.ExecuteSQL(1, sSQL)


                    sDescription = "Debsign"

                    ' The index is rebuilt over Debvoudate and Debvoucher, as for MLD005.
                    sSQL = "DROP INDEX DebvoudateKey ON MLDReservedInvoice"
                    BLLDF.ExecuteSQL(1, sSQL)

                    sStep = "Deleting index"
                    sDescription = "DebvoudateKey"

                    sStep = "Adding Index"


                    sDescription = "DebvoudateKey"
                    ' Recreated index, Access form.
                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE INDEX DebvoudateKey on MLDReservedInvoice (Debvoudate, Debvoucher) "
                    Else
                        sSQL = "CREATE NONCLUSTERED INDEX DebvoudateKey on MLDReservedInvoice (Debvoudate, Debvoucher) ON [PRIMARY]"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' No currency fill is done for the reserved-invoice table.
                    bAddText = True

                End If
            End If


            ' True when both tables were handled without an exception.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the customer currency, account, price, discount and reminder-level columns to MLC001
    ''' when Cuscurrency is missing, then fills empty Cuscurrency with the company currency.
    ''' </summary>
    Private Function Check1() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bCond1 As Boolean
        Dim rsTemp As DataView = Nothing
        Dim rs1 As DataView = Nothing
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "1"

            ' Only the customer table is touched.
            sTableName = "MLC001"

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cuscurrency'")

                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' If the fieldname does not exist, then add the field
                If bCond1 Then
                    ' Cuscurrency stands for the whole group of five columns.
                    sStep = "Adding field"

                    ' Three-letter customer currency code.
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cuscurrency TEXT(3) "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cuscurrency [NVARCHAR](3) "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' 32-bit account key: LONG in Access, INT in SQL Server.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cusacokey LONG "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cusacokey [INT] "
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Price and discount categories as 16-bit integers.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cuspricecat SMALLINT "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cuspricecat [SMALLINT] "
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cusdisccat SMALLINT "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cusdisccat [SMALLINT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    If g_nDatabaseType = 0 Then
                        ' Reminder level as a 16-bit integer.
                        sSQL = "ALTER TABLE MLC001 ADD COLUMN Cusremindlevel SMALLINT "
                    Else
                        sSQL = "ALTER TABLE MLC001 ADD Cusremindlevel [SMALLINT] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Existing customers get the company currency so none is left without one.
                    sStep = "Updating field"
                    sDescription = "Cuscurrency"


                    If g_nDatabaseType = 0 Then
                        ' Single quotes in the currency are doubled; DISTINCTROW is the Access
                        ' form of the update.
                        sSQL = "UPDATE DISTINCTROW MLC001 SET MLC001.Cuscurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                        sSQL += "WHERE ((MLC001.Cuscurrency Is Null)) OR ((MLC001.Cuscurrency=''));"
                    Else
                        ' SQL Server uses a plain UPDATE with the same SET and WHERE.
                        sSQL = "UPDATE MLC001 SET MLC001.Cuscurrency = '" & Replace(CompanyCurrency1, "'", "''") & "' "
                        sSQL += "WHERE ((MLC001.Cuscurrency Is Null)) OR ((MLC001.Cuscurrency=''));"
                    End If

                    ' Only Null or empty Cuscurrency values are changed.
                    BLLDF.ExecuteSQL(1, sSQL)

                    bAddText = True
                End If

            End If

            ' True when nothing was needed or every statement ran.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds the second VAT rate Vatpercent2 and its start date Vatdate2 to MLG004 when Vatdate2 is
    ''' missing.
    ''' </summary>
    Private Function Check21() As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim bCond1 As Boolean
        Dim rs1 As DataView = Nothing
        Dim objType As Type = Nothing
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "21"

            ' Only the VAT category table is touched.
            sTableName = "MLG004"

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLG004'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then
                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLG004' AND COLUMN_NAME = 'Vatdate2'")

                ' If the fieldname exist, no add needed
                bCond1 = drFound.Length <= 0

                ' If the fieldname does not exist, then add the field
                If bCond1 Then
                    ' Vatdate2 stands for both columns.
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' DATE in Access and DATETIME in SQL Server hold the day from which
                        ' Vatpercent2 applies.
                        sSQL = "ALTER TABLE MLG004 ADD COLUMN Vatdate2 DATE "
                    Else
                        sSQL = "ALTER TABLE MLG004 ADD Vatdate2 [DATETIME] "
                    End If
                    ' The date column is added before the rate column.
                    BLLDF.ExecuteSQL(1, sSQL)
                    If g_nDatabaseType = 0 Then
                        ' Floating-point rate, read by CheckMLD005 and compared by Step1.
                        sSQL = "ALTER TABLE MLG004 ADD COLUMN Vatpercent2 DOUBLE "
                    Else
                        sSQL = "ALTER TABLE MLG004 ADD Vatpercent2 [FLOAT] "
                    End If
                    ' If this call throws, the step returns False with only the date column added.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True when both columns were added or Vatdate2 existed already.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Extends MLD005 with transaction numbers: adds DebTranNr1 and DebTranNr2, indexes DebTranNr1,
    ''' fills DebTranNr2 from matching open-item rows, and rebuilds PrimaryKey to include
    ''' DebTranNr1. Runs only when PrimaryKey does not already contain DebTranNr1.
    ''' </summary>
    Private Function Check14() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nPos As Integer, nPos1 As Integer, nPos2 As Integer, nCounter As Integer
        Dim drFound() As DataRow

        Dim curver As String
        Dim oldver As String
        Dim nLength As Integer
        Dim rsFields As DataView
        Dim rsData As DataView
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim rsIndex As DataView = Nothing
        Dim sTableName As String = ""
        Dim sFieldName1 As String = ""

        Dim objdf As quanoNex.CreateutField = Nothing
        Try
            sFieldName = "14"

            ' All work is on the MLD005 postings table.
            sTableName = "MLD005"

            ' Check the field name
            drFound = SchemaTable.Select("TABLE_NAME = 'MLD005' AND INDEX_NAME = 'PrimaryKey' AND COLUMN_NAME = 'DebTranNr1'")
            ' If the field name exist, then get the definition

            bReturn = True
            ' A PrimaryKey row with DebTranNr1 means the conversion is already done.
            If drFound.Length > 0 Then
                bReturn = False
            End If

            ' Tells whether the table has no PrimaryKey index at all.
            Dim bCondition6 As Boolean
            ' Computed only when the conversion is already done.
            If bReturn = False Then
                bCondition6 = SchemaTable.Select("TABLE_NAME = 'MLD005' AND INDEX_NAME = 'PrimaryKey'").Length = 0
            End If
            ' True means the conversion still has to run.
            Dim bCond3 As Boolean = bReturn
            If bCond3 Then
                ' The two new columns are added before the index and the updates that use them.
                sStep = "Adding field"

                ' DebTranNr1 is the transaction number that later steps join and index on.
                sFieldName1 = "DebTranNr1"

                ' LONG in Access, INT in SQL Server.
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN DebTranNr1 LONG;"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD DebTranNr1 [INT]"
                End If
                ' An exception here skips the rest of the conversion and the step returns False.
                BLLDF.ExecuteSQL(1, sSQL)

                ' DebTranNr2 holds the transaction number of the row a posting refers to.
                sFieldName1 = "DebTranNr2"

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE MLD005 ADD COLUMN DebTranNr2 LONG;"
                Else
                    sSQL = "ALTER TABLE MLD005 ADD DebTranNr2 [INT]"
                End If
                BLLDF.ExecuteSQL(1, sSQL)

                ' Indexing DebTranNr1 supports the self-joins and the lookups by transaction
                ' number elsewhere in this class.
                sStep = "Adding Index"
                sFieldName1 = "DebTranNr1Key"

                ' Access index form; SQL Server creates it nonclustered on the PRIMARY filegroup.
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX DebTranNr1Key on MLD005 (DebTranNr1) "
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX DebTranNr1Key on MLD005 (DebTranNr1) ON [PRIMARY]"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

                ' Rebuilds PrimaryKey over customer, voucher and sequence when that flag is set.
                If bCondition6 Then
                    sStep = "Deleting Index"
                    sFieldName1 = "PrimaryKey"

                    ' The old key must be dropped before a key of the same name can be created.
                    sSQL = "DROP INDEX PrimaryKey ON MLD005"
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' WITH PRIMARY makes the Access index the primary key.
                    If g_nDatabaseType = 0 Then
                        sSQL = "CREATE UNIQUE INDEX PrimaryKey ON MLD005 (Debcusnum, Debvoucher, Debvouchseq) WITH PRIMARY"
                    Else
                        sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON MLD005 (Debcusnum, Debvoucher, Debvouchseq) ON [PRIMARY]"
                    End If

                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' One row is enough to tell whether the table holds data to link.
                Dim rs As DataView
                sSQL = "SELECT TOP 1 * FROM MLD005"
                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                ' Counter set before the data test.
                nCounter = 0
                ' An empty table needs no DebTranNr2 filling.
                If rs.Count > 0 Then

                    ' DISTINCTROW is the Access form of an update over a join.
                    If g_nDatabaseType = 0 Then
                        sSQL = "UPDATE DISTINCTROW MLD005 INNER JOIN MLD005 AS "
                    Else
                        sSQL = "UPDATE MLD005 INNER JOIN MLD005 AS "
                    End If

                    ' Links a posting to the 'Z' row of the same customer whose voucher equals the
                    ' posting's Debopcode.
                    sSQL += "MLD005_1 ON (MLD005.Debopcode = "
                    sSQL += "MLD005_1.Debvoucher) AND (MLD005.Debcusnum = "
                    sSQL += "MLD005_1.Debcusnum) SET MLD005.DebTranNr2 = "
                    sSQL += "[MLD005_1].[DebTranNr1] "
                    ' Only non-'Z' postings with a Debopcode are filled, and only from a 'Z'
                    ' partner.
                    sSQL += "WHERE ((MLD005.Debopcode<>'') AND "
                    sSQL += "(MLD005.Debtype<>'Z') AND "
                    sSQL += "(MLD005_1.Debtype='Z'));"
                    ' First fill: links to 'Z' rows.
                    BLLDF.ExecuteSQL(1, sSQL)

                    ' Second update with the same join conditions, in the opposite order.
                    If g_nDatabaseType = 0 Then
                        sSQL = "UPDATE DISTINCTROW MLD005 INNER JOIN MLD005 AS "
                    Else
                        sSQL = "UPDATE MLD005 INNER JOIN MLD005 AS "
                    End If


                    ' Same customer and Debopcode-to-voucher match as the first update.
                    sSQL += "MLD005_1 ON (MLD005.Debcusnum = "
                    sSQL += "MLD005_1.Debcusnum) AND (MLD005.Debopcode = "
                    sSQL += "MLD005_1.Debvoucher) SET MLD005.DebTranNr2 = "
                    sSQL += "[MLD005_1].[DebTranNr1] "
                    ' This time any posting with a Debopcode is filled when its partner is an 'R'
                    ' row.
                    sSQL += "WHERE ((MLD005.Debopcode<>'') AND "
                    sSQL += "(MLD005_1.Debtype='R'));"
                    ' Runs after the 'Z' fill, so a posting matching both kinds of partner ends
                    ' with the 'R' partner's number.
                    BLLDF.ExecuteSQL(1, sSQL)

                End If

                ' The key is rebuilt last, after the linking updates.
                sStep = "Deleting Index"
                sFieldName1 = "PrimaryKey"


                ' Dropped so it can be recreated with DebTranNr1.
                sSQL = "DROP INDEX PrimaryKey ON MLD005"
                BLLDF.ExecuteSQL(1, sSQL)

                sStep = "Adding Index"
                ' Adding DebTranNr1 to the unique key lets the same customer, voucher and sequence
                ' occur once per transaction number.
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE UNIQUE INDEX PrimaryKey ON MLD005 (Debcusnum, Debvoucher, Debvouchseq, DebTranNr1) WITH PRIMARY"
                Else
                    ' SQL Server form: unique nonclustered on the PRIMARY filegroup.
                    sSQL = "CREATE UNIQUE NONCLUSTERED INDEX PrimaryKey ON MLD005 (Debcusnum, Debvoucher, Debvouchseq, DebTranNr1) ON [PRIMARY]"
                End If

                ' If this call throws, MLD005 is left without PrimaryKey and the step returns
                ' False.
                BLLDF.ExecuteSQL(1, sSQL)

            End If


            ' True when the conversion ran or was not needed.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Creates the DebvoucherKey index on MLD005.Debvoucher when the index schema does not list it.
    ''' </summary>
    Private Function Check11() As Boolean

        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim drFound() As DataRow
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            ' The step name is also its index in GetStructureName: index 0 runs it first.
            sFieldName = "11"
            sTableName = "MLD005"

            ' The index name is held in sDescription and used both in the lookup and, literally,
            ' in the CREATE statement.
            sStep = "Adding Index"
            sDescription = "DebvoucherKey"

            ' Check table name
            drFound = SchemaTable.Select("TABLE_NAME = 'MLD005' AND INDEX_NAME = '" & sDescription & "'")

            ' True when an index row with this name exists for MLD005.
            bReturn = False
            ' Any row with the name counts, whichever columns it covers.
            If drFound.Length > 0 Then
                bReturn = True
            End If
            ' Only a missing index is created.
            If Not bReturn Then
                If g_nDatabaseType = 0 Then
                    ' Plain Access index on Debvoucher.
                    sSQL = "CREATE INDEX DebvoucherKey ON MLD005 (Debvoucher)"
                Else
                    ' SQL Server nonclustered index on the PRIMARY filegroup.
                    sSQL = "CREATE NONCLUSTERED INDEX DebvoucherKey ON MLD005 (Debvoucher) ON [PRIMARY]"
                End If
                ' An exception here returns False.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when the index existed or was created.
            Return True

        Catch excpt As Exception

        End Try

    End Function

    ''' <summary>
    ''' Adds DebNoRemind to MLD005 as a nullable INT when the field-size query through BLLDF leaves
    ''' a non-zero Err.Number.
    ''' </summary>
    Private Function CheckSQL1() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim bCond3 As Boolean
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Dim nFieldSize As Integer

        Try
            sTableName = "MLD005"

            sFieldName = "38"

            ' Check table name
            If BLLDF.TableExists(1, "MLD005") Then
                ' CheckFieldSize is called only when TableExists reports MLD005.
                nFieldSize = BLLDF.CheckFieldSize(1, "MLD005", "DebNoRemind")
                ' The error number is read right after the call, so an earlier error would also
                ' count.
                bCond3 = (Err.Number <> 0)
            End If

            ' bCond3 stays False when MLD005 is missing, so no ALTER is sent.
            If bCond3 Then
                sFieldName = "DebNoRemind"
                ' Uses SQL Server syntax without an Access branch.
                sSQL = "ALTER TABLE [MLD005] ADD DebNoRemind INT NULL"
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' True when the test and any addition ran without an exception.
            Return True

        Catch excpt As Exception

        End Try


    End Function

    ''' <summary>
    ''' Adds Debvouchint to MLD005 as VARCHAR(10) when the field-size query through BLLDF leaves a
    ''' non-zero Err.Number.
    ''' </summary>
    Private Function CheckSQL2() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim bCond3 As Boolean
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Dim nFieldSize As Integer

        Try

            sTableName = "MLD005"

            sFieldName = "39"

            ' Check table name
            If BLLDF.TableExists(1, "MLD005") Then
                ' Size query is made only for an existing MLD005.
                nFieldSize = BLLDF.CheckFieldSize(1, "MLD005", "Debvouchint")
                ' Read immediately after the call.
                bCond3 = (Err.Number <> 0)
            End If

            ' Without MLD005, bCond3 stays False and no ALTER runs.
            If bCond3 Then
                sFieldName = "Debvouchint"
                ' SQL Server syntax only.
                sSQL = "ALTER TABLE [MLD005] ADD Debvouchint VARCHAR(10) "
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when the test and any addition ran without an exception.
            Return True


        Catch excpt As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the next free MLD005 transaction number, starting from the ARCTR1 counter and
    ''' stepping past numbers already used as DebTranNr1; the counter is saved when it moved.
    ''' Example: stored 120 with rows for 120 and 121 gives 122 and saves "122".
    ''' </summary>
    Private Function GetTranCounter() As Long

        Dim lCounter As Long, nFreq As Integer, rds As SqlClient.SqlDataReader
        Dim nTranNr As Long
        Dim rs As DataView
        Dim rs2 As DataView
        Dim cmd As SqlClient.SqlCommand
        Dim paramTranNr As SqlClient.SqlParameter
        ' A new helper is created here for building the stored-procedure parameter.
        Dim CurrentConString As DbCompanyHelperDA = New DbCompanyHelperDA()
        Dim sSQL As String = ""

        Dim objParam() As System.Data.Common.DbParameter
        Dim nLoopCount As Integer

        Try
            ' Set to an empty view so rs is never Nothing before the first query.
            rs = New DataView
            ' Reads the stored counter text, with "1" as the default for a missing entry.
            Dim sCounter As String = g_DatafunctionsDB.GetCTF("ARCTR1", "1")
            ' Val of the text; a non-numeric value gives 0.
            lCounter = Val(sCounter)
            nFreq = Val(sCounter)
            ' Keeps the starting value to decide at the end whether the counter must be saved.
            nTranNr = lCounter

            ' A negative counter restarts at 1; 0 is kept.
            If lCounter < 0 Then
                lCounter = 1
            End If

            ' nLoopCount is an Integer used as a flag: True converts to -1 and Not -1 is 0, ending
            ' the loop; False converts to 0 and Not 0 is -1, so the loop continues.
            Do While Not nLoopCount

                ' Access checks the number with a direct query; other types call a stored
                ' procedure.
                If g_nDatabaseType = 0 Then

                    ' Any MLD005 row with this DebTranNr1 means the number is taken.
                    sSQL = "SELECT * FROM MLD005 WHERE DebTranNr1 = " & lCounter

                    rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    ' No row found means the number is free and the loop will end.
                    nLoopCount = rs.Count <= 0

                Else
                    ' Created but replaced through rs below.
                    rs2 = New DataView

                    ' ReDim Preserve sizes the array to one parameter on the first pass and keeps
                    ' that size on later ones.
                    ReDim Preserve objParam(0)
                    ' The candidate number is passed as a 32-bit integer named @TranNr.
                    objParam(0) = CurrentConString.CreateParameter("@TranNr", DbType.Int32, lCounter)

                    ' The stored procedure is expected to return the rows that use the number; an
                    ' empty result means it is free.
                    rs = BLLDF.ExecuteStoredProcedureData(1, "AR_MLD005TKPrimaryKey", objParam).DefaultView
                    nLoopCount = rs.Count <= 0

                End If
                ' A taken number moves the candidate on by one.
                If Not nLoopCount Then
                    lCounter += 1
                End If

                ' A set Err.Number stops the search at the current candidate.
                If Err.Number <> 0 Then Exit Do
            Loop

            ' Writes back only when the search moved past the stored value.
            If lCounter <> nTranNr Then
                ' The SaveCTF result is stored in nLoopCount; the loop has already finished, so
                ' the flag is not used again.
                nLoopCount = g_DatafunctionsDB.SaveCTF("ARCTR1", Format(lCounter))
            End If

        Catch excpt As Exception

        End Try
        ' Also reached after an exception, returning whatever candidate had been reached.
        GetTranCounter = lCounter

    End Function

    ''' <summary>
    ''' Adds Originale and Kopien to [Report Names] and [Report Names 1] when a query of the column
    ''' fails. Uses On Error Resume Next instead of Try, so every statement runs and errors are only
    ''' cleared.
    ''' </summary>
    Private Function CheckReportNames()

        Dim rs34 As DataView = Nothing, sSQL As String
        Dim bAddFields As Boolean

        ' Start with "no additions needed" before the first probe.
        bAddFields = False
        ' Each failing statement is skipped and execution continues with the next line.
        On Error Resume Next

        ' Untyped function: the Boolean is returned as Object.
        CheckReportNames = False

        ' Selecting the one column succeeds only if it exists.
        sSQL = "SELECT [Report Names].[Originale] FROM [Report Names] "
        ' If the query or DefaultView throws, the assignment is skipped and rs34 keeps Nothing
        ' from its declaration.
        rs34 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        ' Nothing means the probe failed and the column is missing.
        bAddFields = rs34 Is Nothing

        ' Cleared so a missing dialect branch leaves an empty statement rather than the probe
        ' SELECT.
        sSQL = String.Empty
        ' Clears the probe's error before the ALTER.
        Err.Clear()

        ' Types 0 and 1 each get an ALTER; any other type runs the empty statement, whose error is
        ' ignored.
        If bAddFields Then
            If g_nDatabaseType = 0 Then
                ' LONG in Access; SQL Server uses INT on dbo.
                sSQL = "ALTER TABLE [Report Names] ADD Originale LONG;"

            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE dbo.[Report Names] ADD Originale INT"
            End If

            ' Adds Originale to the first report table.
            BLLDF.ExecuteSQL(1, sSQL)
        End If

        ' Clears any error from the ALTER before the next probe.
        Err.Clear()

        ' Reset before each probe so a failed query leaves Nothing; without it, the previous
        ' probe's view would hide a missing column.
        rs34 = Nothing
        ' Probe for Kopien in [Report Names].
        sSQL = "SELECT [Report Names].[Kopien] FROM [Report Names] "
        rs34 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        ' Same test as for Originale.
        bAddFields = rs34 Is Nothing

        sSQL = String.Empty
        Err.Clear()

        If bAddFields Then
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Report Names] ADD Kopien LONG;"

            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE dbo.[Report Names] ADD Kopien INT"
            End If

            BLLDF.ExecuteSQL(1, sSQL)
        End If

        Err.Clear()

        ' Reset before probing the second report table.
        rs34 = Nothing
        ' Probe for Originale in [Report Names 1].
        sSQL = "SELECT [Report Names 1].[Originale] FROM [Report Names 1] "
        rs34 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        bAddFields = rs34 Is Nothing

        sSQL = String.Empty
        Err.Clear()

        If bAddFields Then
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Report Names 1] ADD Originale LONG;"

            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE dbo.[Report Names 1] ADD Originale INT"
            End If

            BLLDF.ExecuteSQL(1, sSQL)
        End If

        Err.Clear()

        ' Reset before the last probe.
        rs34 = Nothing
        ' Probe for Kopien in [Report Names 1].
        sSQL = "SELECT [Report Names 1].[Kopien] FROM [Report Names 1] "
        rs34 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

        bAddFields = rs34 Is Nothing

        sSQL = String.Empty
        Err.Clear()

        If bAddFields Then
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Report Names 1] ADD Kopien LONG;"

            ElseIf g_nDatabaseType = 1 Then
                sSQL = "ALTER TABLE dbo.[Report Names 1] ADD Kopien INT"
            End If

            BLLDF.ExecuteSQL(1, sSQL)
        End If

        ' Always reached because errors are skipped, so the function always returns True.
        CheckReportNames = True

    End Function

    ''' <summary>
    ''' Adds the DebNoRound BIT column to MLD005 and MLDReservedInvoice when missing.
    ''' </summary>
    Private Function Check38() As Boolean
        Dim bReturn As Boolean, rs As DataView = Nothing
        Dim bCond3 As Boolean
        Dim sSQL As String = String.Empty
        Dim drFound() As DataRow

        ' Starts False so nothing is added unless a test finds the column missing.
        bCond3 = False
        Try
            ' The table test comes first so no ALTER reaches a database without MLD005.
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005' AND COLUMN_NAME = 'DebNoRound'")
                ' True when the snapshot has no DebNoRound row.
                bCond3 = drFound.Length <= 0
                If bCond3 Then
                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0 fills existing rows
                        ' with 0.
                        sSQL = "ALTER TABLE MLD005 ADD COLUMN DebNoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.MLD005 ADD DebNoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Reserved-invoice table tested separately.
            drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = 'DebNoRound'")
                bCond3 = drFound.Length <= 0
                If bCond3 Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE MLDReservedInvoice ADD COLUMN DebNoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.MLDReservedInvoice ADD DebNoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True when both tables were handled without an exception.
            bReturn = True
        Catch ex As Exception
        End Try
        ' False only when a lookup or an ALTER threw.
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds the NoRound BIT column to [OD Table] when the table exists and lacks it.
    ''' </summary>
    Private Function Check39() As Boolean
        Dim bReturn As Boolean, rs As DataView = Nothing
        Dim bCond3 As Boolean
        Dim sSQL As String = String.Empty
        Dim drFound() As DataRow

        bCond3 = False
        Try
            ' Brackets in the DDL are needed because the table name contains a space.
            drFound = dtTemp.Select("TABLE_NAME = 'OD Table'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'OD Table' AND COLUMN_NAME = 'NoRound'")
                bCond3 = drFound.Length <= 0
                If bCond3 Then
                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0.
                        sSQL = "ALTER TABLE [OD Table] ADD COLUMN NoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[OD Table] ADD NoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True unless the lookup or the ALTER threw.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds the NoRound BIT column to [Previous_Reminder] and [Previous_ReminderALL] when each
    ''' exists and lacks it.
    ''' </summary>
    Private Function Check40() As Boolean
        Dim bReturn As Boolean, rs As DataView = Nothing
        Dim bCond3 As Boolean
        Dim sSQL As String = String.Empty
        Dim drFound() As DataRow

        bCond3 = False
        Try
            ' Each table is tested on its own.
            drFound = dtTemp.Select("TABLE_NAME = 'Previous_Reminder'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'Previous_Reminder' AND COLUMN_NAME = 'NoRound'")
                bCond3 = drFound.Length <= 0
                If bCond3 Then
                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0.
                        sSQL = "ALTER TABLE [Previous_Reminder] ADD COLUMN NoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Previous_Reminder] ADD NoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' The second table is handled whether or not the first needed the column.
            drFound = dtTemp.Select("TABLE_NAME = 'Previous_ReminderALL'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'Previous_ReminderALL' AND COLUMN_NAME = 'NoRound'")
                bCond3 = drFound.Length <= 0
                If bCond3 Then
                    If g_nDatabaseType = 0 Then
                        ' Same definition as for Previous_Reminder.
                        sSQL = "ALTER TABLE [Previous_ReminderALL] ADD COLUMN NoRound BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE dbo.[Previous_ReminderALL] ADD NoRound [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True when both tables were handled without an exception.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Widens MLB001.Cpyvatnum to 30 characters, adds EnglishText to Currencies, and adds ESR11 and
    ''' ESR12 to ESRInfo. Its statements pass 0 rather than 1 as the first ExecuteSQL argument.
    ''' </summary>
    Private Function Check41() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            ' First part: company VAT number width.
            sTableName = "MLB001"
            sFieldName = "65"


            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'MLB001'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name
                drFound = dtTemp.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = 'Cpyvatnum'")

                ' If the field name exist, then get the definition
                If drFound.Length > 0 Then
                    ' Improvements:
                    ' Better not to parse the field length from a field definition (risk of language problems)
                    ' Access: not only TEXT(50) - TEXT(50) might become TEXT (50) or TEXT (50) etc.
                    ' SQL Server: not only [nvarchar](50) - user might still use nvarchar(50) or NVarChar(50) etc.
                    ' SQL Server: not only can lower case and upper case be mixed, but spaces might also be used (square brackets required)
                    ' Best way is to get the field length from the schema table

                    nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")

                    ' If the existing field length is less than the required size
                    ' Modify the fields definition to the current size
                    Dim bMark As Boolean = nLength < 30
                    ' Resizing happens only inside the test that found the column, so an absent
                    ' Cpyvatnum is not altered.
                    If bMark Then
                        If g_nDatabaseType = 0 Then
                            ' Widening keeps the stored number.
                            sSQL = "ALTER TABLE MLB001 ALTER COLUMN Cpyvatnum TEXT(30);"
                        Else
                            sSQL = "ALTER TABLE MLB001 ALTER COLUMN Cpyvatnum [NVARCHAR](30);"
                        End If
                        ' First argument 0, as in every statement of this step.
                        BLLDF.ExecuteSQL(0, sSQL)


                    End If
                End If

            End If

            ' Second part: Currencies text column.
            drFound = dtTemp.Select("TABLE_NAME = 'Currencies'")
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = 'Currencies' AND COLUMN_NAME = 'EnglishText'")

                ' True when the snapshot lacks EnglishText.
                Dim MarkThis As Boolean = drFound.Length <= 0
                If MarkThis Then
                    If g_nDatabaseType = 0 Then
                        ' 30-character text in both dialects.
                        sSQL = "ALTER TABLE Currencies ADD COLUMN [EnglishText] TEXT(30);"
                    Else
                        sSQL = "ALTER TABLE dbo.Currencies ADD [EnglishText] [NVARCHAR](30);"
                    End If
                    ' Sent with first argument 0.
                    BLLDF.ExecuteSQL(0, sSQL)
                End If

            End If

            '   Current Field Name
            drFound = dtTemp.Select("TABLE_NAME = 'ESRInfo'")
            ' If table name exist, then check the fieldname
            If drFound.Length > 0 Then

                ' Check the field name is exist or not
                drFound = dtTemp.Select("TABLE_NAME = 'ESRInfo' AND COLUMN_NAME = 'ESR11'")

                ' Third part: two integer columns, each tested on its own.
                Dim bMark As Boolean = drFound.Length <= 0
                If bMark Then
                    If g_nDatabaseType = 0 Then
                        ' LONG in Access, INT in SQL Server.
                        sSQL = "ALTER TABLE ESRInfo ADD COLUMN ESR11 LONG;"
                    Else
                        sSQL = "ALTER TABLE ESRInfo ADD ESR11 [INT];"
                    End If

                    ' Sent with first argument 0.
                    BLLDF.ExecuteSQL(0, sSQL)

                End If

                ' ESR12 tested separately, so a table holding only ESR11 gains ESR12.
                drFound = dtTemp.Select("TABLE_NAME = 'ESRInfo' AND COLUMN_NAME = 'ESR12'")

                ' The same variable is reused for the second test.
                bMark = drFound.Length <= 0
                If bMark Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE ESRInfo ADD COLUMN ESR12 LONG;"
                    Else
                        sSQL = "ALTER TABLE ESRInfo ADD ESR12 [INT];"
                    End If

                    ' Sent with first argument 0.
                    BLLDF.ExecuteSQL(0, sSQL)

                End If

            End If

            ' True when all three parts ran without an exception.
            bReturn = True

        Catch excpt As Exception

        End Try

        ' False only when a lookup or an ALTER threw.
        Return bReturn
    End Function

    ''' <summary>
    ''' Public step: adds the Text1 MEMO column to MLCTF and the 20-character CpyBankBC column to
    ''' MLB001.
    ''' </summary>
    Public Function Check42() As Boolean
        Dim bReturn As Boolean
        Dim bCheck As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            ' Starts False; only a completed run sets it to True.
            bReturn = False
            sFieldName = "2"

            ' First addition goes to MLCTF.
            sTableName = "MLCTF"
            ' -------------------------------------------
            ' Just Add Field only - no update required

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLCTF' AND COLUMN_NAME = 'Text1'")
            ' No schema row for Text1 marks it as missing.
            If drFound.Length <= 0 Then
                bCheck = True
            End If
            If bCheck Then
                sFieldName = "Text1"
                If g_nDatabaseType = 0 Then
                    ' MEMO in Access, ntext in SQL Server: unbounded text.
                    sSQL = "ALTER TABLE MLCTF ADD COLUMN Text1 MEMO;"
                Else
                    sSQL = "ALTER TABLE MLCTF ADD Text1 [ntext];"
                End If
                ' MLCTF statements pass 1 as the first argument.
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' -------------------------------------------

            drFound = dtTemp.Select("TABLE_NAME = 'MLB001' AND COLUMN_NAME = 'CpyBankBC'")
            ' Second test, for the company bank column.
            If drFound.Length <= 0 Then
                bCheck = True
            End If
            If bCheck Then
                sFieldName = "Text1"
                If g_nDatabaseType = 0 Then
                    ' 20-character text in both dialects.
                    sSQL = "ALTER TABLE MLB001 ADD COLUMN CpyBankBC TEXT(20);"
                Else
                    sSQL = "ALTER TABLE MLB001 ADD CpyBankBC [NVARCHAR](20);"
                End If
                ' This statement passes 0 as the first argument, unlike the MLCTF one.
                BLLDF.ExecuteSQL(0, sSQL)
            End If

            ' True when both parts ran without an exception.
            bReturn = True

        Catch excpt As Exception

        End Try
        ' False when a lookup or an ALTER threw.
        Return bReturn

    End Function

    ''' <summary>
    ''' Adds OrderPopup and UsrLst to MLB002, DocType to both report tables, and CusLinkDB to
    ''' MLC001.
    ''' </summary>
    Function Check43() As Boolean
        Dim bReturn As Boolean, bCheck As Boolean
        Dim sSQL As String = String.Empty
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sTableName As String = String.Empty
        Dim sFieldName As String = ""
        Dim sStep As String = ""

        Try
            ' No schema row for OrderPopup marks it as missing.
            drFound = dtTemp.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'OrderPopup'")
            If drFound.Length <= 0 Then
                bCheck = True
            End If

            sFieldName = "43"
            ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0.
            If bCheck Then
                sTableName = "MLB002"
                sFieldName = "OrderPopup"

                If g_nDatabaseType = 0 Then
                    ' Table name in brackets in both dialects.
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN OrderPopup BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [MLB002] ADD OrderPopup [BIT] NOT NULL DEFAULT 0;"
                End If

                ' OrderPopup is added first.
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Test for the second MLB002 column.
            drFound = dtTemp.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'UsrLst'")
            If drFound.Length <= 0 Then
                bCheck = True
            End If

            sFieldName = "43"
            If bCheck Then
                sTableName = "MLB002"
                sFieldName = "UsrLst"

                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLB002] ADD COLUMN UsrLst BIT DEFAULT 0 NULL;"
                Else
                    sSQL = "ALTER TABLE [MLB002] ADD UsrLst [BIT] NOT NULL DEFAULT 0;"
                End If

                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Two-character document type for [Report Names].
            drFound = dtTemp.Select("TABLE_NAME = 'Report Names' AND COLUMN_NAME = 'DocType'")
            If drFound.Length <= 0 Then
                bCheck = True
            End If
            If bCheck Then
                If g_nDatabaseType = 0 Then
                    ' TEXT(2) in Access; SQL Server NVARCHAR(2) on dbo.
                    sSQL = "ALTER TABLE [Report Names] ADD COLUMN DocType TEXT(2);"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names] ADD DocType [NVARCHAR](2);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Same column for [Report Names 1].
            drFound = dtTemp.Select("TABLE_NAME = 'Report Names 1' AND COLUMN_NAME = 'DocType'")
            If drFound.Length <= 0 Then
                bCheck = True
            End If
            If bCheck Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [Report Names 1] ADD COLUMN DocType TEXT(2);"
                Else
                    sSQL = "ALTER TABLE dbo.[Report Names 1] ADD DocType [NVARCHAR](2);"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' The CusLinkDB test reads SchemaTable, the index rows set through dtIndex.
            drFound = SchemaTable.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'CusLinkDB'")
            If drFound.Length <= 0 Then
                bCheck = True
            End If
            If bCheck Then
                If g_nDatabaseType = 0 Then
                    ' MEMO in Access; types 0 and 1 only get a statement.
                    sSQL = "ALTER TABLE [MLC001] ADD COLUMN [CusLinkDB] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    ' ntext on SQL Server, addressed through dbo.
                    sSQL = "ALTER TABLE dbo.[MLC001] ADD [CusLinkDB] [ntext];"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when all additions ran without an exception.
            bReturn = True
        Catch ex As Exception
        End Try
        ' False when a lookup or an ALTER threw.
        Return bReturn
    End Function

    ''' <summary>
    ''' Sets MLC001.Cusvatnum to exactly 50 characters whenever the schema reports another length.
    ''' </summary>
    Private Function Check44() As Boolean
        Dim bReturn As Boolean, nLength As Integer
        Dim bCheck As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = String.Empty
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "44"
            sTableName = "MLC001"
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusvatnum'")
            ' An absent Cusvatnum is left alone.
            If drFound.Length > 0 Then
                ' Converted to Integer; a Null length throws and the step returns False.
                nLength = drFound(0)("CHARACTER_MAXIMUM_LENGTH")
                ' Uses <> rather than <, so a 30-character column is widened and a 60-character
                ' column is set to 50 as well.
                bCheck = nLength <> 50
                If bCheck Then
                    sStep = "Modify Field"
                    sDescription = "Cusvatnum"
                    If g_nDatabaseType = 0 Then
                        ' Table and column names come from the two variables, each in brackets.
                        sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sDescription & "] TEXT(50);"
                    Else
                        sSQL = "ALTER TABLE [" & sTableName & "] ALTER COLUMN [" & sDescription & "] [nvarchar](50);"
                    End If
                    ' Runs only when the length differs from 50.
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True when nothing was needed or the ALTER ran.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Creates three single-column MLD005 indexes when the index schema does not list them:
    ''' DebTypeKey on Debtype, DebopcodeKey on Debopcode and DebTranNr2Key on DebTranNr2.
    ''' </summary>
    Private Function Check45() As Boolean
        Dim bReturn As Boolean
        Dim bCheck As Boolean
        Dim drFound() As DataRow

        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""
        Try
            sFieldName = "45"
            sTableName = "MLD005"
            ' The name in sDescription drives both the lookup and the CREATE statement.
            sDescription = "DebTypeKey"

            ' Any index row of that name on MLD005 counts as present.
            drFound = SchemaTable.Select("TABLE_NAME = '" & sTableName & "' AND INDEX_NAME = '" & sDescription & "'")
            ' Reset before each lookup so one index's result never decides another.
            bCheck = False
            If drFound.Length > 0 Then
                bCheck = True
            End If
            ' Only missing indexes are created.
            If Not bCheck Then
                If g_nDatabaseType = 0 Then
                    ' Plain Access index; SQL Server uses a nonclustered index on the PRIMARY
                    ' filegroup.
                    sSQL = "CREATE INDEX " & sDescription & " ON " & sTableName & " (Debtype)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX " & sDescription & " ON " & sTableName & " (Debtype) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Second index, same pattern.
            sDescription = "DebopcodeKey"
            drFound = SchemaTable.Select("TABLE_NAME = '" & sTableName & "' AND INDEX_NAME = '" & sDescription & "'")
            bCheck = False
            If drFound.Length > 0 Then
                bCheck = True
            End If
            If Not bCheck Then
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX " & sDescription & " ON " & sTableName & " (Debopcode)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX " & sDescription & " ON " & sTableName & " (Debopcode) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' Third index, on the column Check14 fills.
            sDescription = "DebTranNr2Key"
            drFound = SchemaTable.Select("TABLE_NAME = '" & sTableName & "' AND INDEX_NAME = '" & sDescription & "'")
            bCheck = False
            If drFound.Length > 0 Then
                bCheck = True
            End If
            If Not bCheck Then
                If g_nDatabaseType = 0 Then
                    ' Built from the same name variable as the lookup.
                    sSQL = "CREATE INDEX " & sDescription & " ON " & sTableName & " (DebTranNr2)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX " & sDescription & " ON " & sTableName & " (DebTranNr2) ON [PRIMARY]"
                End If
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            ' True when all three were present or created.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds split, branch, reference and comment columns to MLD005 and, for three of them, to
    ''' MLDReservedInvoice; then adds CusLinkDB to MLC001.
    ''' </summary>
    Private Function Check46() As Boolean
        Dim bReturn As Boolean
        Dim bCheck As Boolean

        Dim drFound() As DataRow
        Dim sTableName As String = ""
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Try
            ' MLD005 drives the whole first block; the reserved-invoice additions run only when
            ' MLD005 is listed.
            sTableName = "MLD005"
            sFieldName = "DebsplitCCCO"
            sDescription = "46"

            ' Without MLD005 in the snapshot, all column work except CusLinkDB is skipped.
            drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")
            If drFound.Length > 0 Then
                ' Each column has its own test and statement, so a partly upgraded table is
                ' completed column by column.
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0.
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD [" & sFieldName & "] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Branch number column for MLD005.
                sFieldName = "Debbranch"
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        ' LONG in Access, int in SQL Server addressed through [dbo].
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] LONG;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTableName & "] ADD [" & sFieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' The same branch column for MLDReservedInvoice, tested by its own schema row.
                sFieldName = "Debbranch"
                ' This test names the reserved-invoice table directly, without a separate table
                ' test.
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLDReservedInvoice] ADD COLUMN [" & sFieldName & "] LONG;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[MLDReservedInvoice] ADD [" & sFieldName & "] [int];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' 50-character reference text for MLD005.
                sFieldName = "DebURef"
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        ' The Access form writes the length with a space, TEXT (50).
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] TEXT (50);"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTableName & "] ADD [" & sFieldName & "] [nvarchar] (50);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same reference column for the reserved-invoice table.
                sFieldName = "DebURef"
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLDReservedInvoice] ADD COLUMN [" & sFieldName & "] TEXT (50);"
                    Else
                        sSQL = "ALTER TABLE [dbo].[MLDReservedInvoice] ADD [" & sFieldName & "] [nvarchar] (50);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' 100-character comment text for MLD005.
                sFieldName = "DebComm1"
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        ' TEXT (100) in Access, nvarchar (100) in SQL Server.
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] TEXT (100);"
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTableName & "] ADD [" & sFieldName & "] [nvarchar] (100);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If

                ' Same comment column for the reserved-invoice table.
                sFieldName = "DebComm1"
                drFound = dtTemp.Select("TABLE_NAME = 'MLDReservedInvoice' AND COLUMN_NAME = '" & sFieldName & "'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [MLDReservedInvoice] ADD COLUMN [" & sFieldName & "] TEXT (100);"
                    Else
                        sSQL = "ALTER TABLE [dbo].[MLDReservedInvoice] ADD [" & sFieldName & "] [nvarchar] (100);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If


            ' CusLinkDB is tested against the column schema here.
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'CusLinkDB'")
            If drFound.Length <= 0 Then
                bCheck = True
            End If
            If bCheck Then
                If g_nDatabaseType = 0 Then
                    sSQL = "ALTER TABLE [MLC001] ADD COLUMN [CusLinkDB] MEMO;"
                ElseIf g_nDatabaseType = 1 Then
                    ' Types 0 and 1 only get a statement; SQL Server uses ntext.
                    sSQL = "ALTER TABLE dbo.[MLC001] ADD [CusLinkDB] [ntext];"
                End If
                ' Executes the addition for MLC001.
                BLLDF.ExecuteSQL(1, sSQL)
                ' Err is cleared so a value from this statement does not carry into later code.
                Err.Clear()
            End If

            ' True when all additions ran without an exception.
            bReturn = True
        Catch ex As Exception
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds two date columns and an email column to MLC001, a Branch column to MLB002 and a
    ''' FromOrder flag to MLD005_WBooking, each only when its table is listed and the column is
    ''' missing.
    ''' </summary>
    Private Function Check47() As Boolean
        Dim bReturn As Boolean, rds As SqlClient.SqlDataReader
        Dim nLength As Integer
        Dim rs1 As DataView
        Dim objType As Type = Nothing
        Dim drFound() As DataRow
        Dim bCheck As Boolean
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            ' The table name is set once and reused for both MLC001 date columns.
            sFieldName = "47"
            ' Customer table for the first two additions.
            sTableName = "MLC001"

            ' -------------------------------------------
            ' Just Add Field only - no update required

            ' Check table name
            sFieldName = "Cusremdate"
            ' The table test is repeated for each column.
            drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")
            '   Current Field Name
            If drFound.Length > 0 Then
                ' Missing schema row for Cusremdate triggers the addition.
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")

                bCheck = drFound.Length <= 0
                If bCheck Then

                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' DATE in Access, datetime in SQL Server.
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DATE "
                    Else
                        ' SQL Server form addresses the table through [dbo].
                        sSQL = "ALTER TABLE [dbo].[" & sTableName & "] ADD [" & sFieldName & "] [datetime] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Check table name
            sFieldName = "Cusremsenddate"
            ' Second MLC001 column, same tests.
            drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "'")
            '   Current Field Name
            If drFound.Length > 0 Then
                drFound = dtTemp.Select("TABLE_NAME = '" & sTableName & "' AND COLUMN_NAME = '" & sFieldName & "'")

                bCheck = drFound.Length <= 0
                If bCheck Then

                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        sSQL = "ALTER TABLE [" & sTableName & "] ADD COLUMN [" & sFieldName & "] DATE "
                    Else
                        sSQL = "ALTER TABLE [dbo].[" & sTableName & "] ADD [" & sFieldName & "] [datetime] "
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLB002'")
            '   Current Field Name
            If drFound.Length > 0 Then
                ' Integer branch column for MLB002.
                drFound = dtTemp.Select("TABLE_NAME = 'MLB002' AND COLUMN_NAME = 'Branch'")
                bCheck = drFound.Length <= 0
                If bCheck Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' LONG in Access, INT in SQL Server.
                        sSQL = "ALTER TABLE [MLB002] ADD COLUMN [Branch] LONG;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[MLB002] ADD [Branch] [INT];"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If


            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLD005_WBooking'")

            ' Only a listed MLD005_WBooking table is altered.
            If drFound.Length > 0 Then
                '   Current Field Name
                drFound = dtTemp.Select("TABLE_NAME = 'MLD005_WBooking' AND COLUMN_NAME = 'FromOrder'")
                ' Missing FromOrder row triggers the addition.
                bCheck = drFound.Length <= 0
                If bCheck Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' Access nullable BIT; SQL Server NOT NULL DEFAULT 0.
                        sSQL = "ALTER TABLE [MLD005_WBooking] ADD COLUMN [FromOrder] BIT DEFAULT 0 NULL;"
                    Else
                        sSQL = "ALTER TABLE [dbo].[MLD005_WBooking] ADD [FromOrder] [BIT] NOT NULL DEFAULT 0;"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' -----------------------------------------
            ' Just Add Field Only

            ' Check table name
            drFound = dtTemp.Select("TABLE_NAME = 'MLC001'")
            ' Customer email column, tested with its own lookup.
            If drFound.Length > 0 Then
                '   Current Field Name
                drFound = dtTemp.Select("TABLE_NAME = 'MLC001' AND COLUMN_NAME = 'Cusemail'")
                ' Missing Cusemail row triggers the addition.
                bCheck = drFound.Length <= 0
                If bCheck Then
                    sStep = "Adding field"

                    If g_nDatabaseType = 0 Then
                        ' 100-character text in both dialects.
                        sSQL = "ALTER TABLE [MLC001] ADD COLUMN [Cusemail] TEXT (100);"
                    Else
                        sSQL = "ALTER TABLE [dbo].[MLC001] ADD [Cusemail] [nvarchar] (100);"
                    End If
                    BLLDF.ExecuteSQL(1, sSQL)
                End If
            End If

            ' True when all additions ran or were not needed.
            bReturn = True

        Catch excpt As Exception

        End Try

        Return bReturn
    End Function
    ''' <summary>
    ''' Creates three composite MLD005 indexes when the index schema does not list them:
    ''' DebOPListKey, DebOPInner1Key and DebOPInner2Key.
    ''' </summary>
    Private Function Check48() As Boolean
        Dim bReturn As Boolean
        Dim rds As SqlClient.SqlDataReader
        Dim nLength As Integer
        Dim rs1 As DataView
        Dim objType As Type = Nothing
        Dim drFound() As DataRow
        Dim bCheck As Boolean
        Dim sDescription As String = ""
        Dim sSQL As String = ""
        Dim sFieldName As String = ""
        Dim sStep As String = ""
        Dim sTableName As String = ""

        Try
            ' Overwritten with the first index name before it is used.
            sFieldName = "48"
            sTableName = "MLD005"

            ' -------------------------------------------
            ' Just Add Index only - no update required
            sFieldName = "DebOPListKey"

            ' Check the field name
            drFound = SchemaTable.Select("TABLE_NAME = '" & sTableName & "' AND INDEX_NAME = '" & sFieldName & "'")

            ' If the index name exist, no add needed
            bCheck = True
            ' An index row of that name on MLD005 means nothing needs creating.
            If drFound.Length > 0 Then
                bCheck = False
            End If

            ' If the index name does not exist, then add the index
            If bCheck Then

                ' DebOPListKey covers voucher date, type and Debopcode in that column order.
                If g_nDatabaseType = 0 Then
                    sSQL = "CREATE INDEX " & sFieldName & " ON " & sTableName & " (Debvoudate, Debtype, Debopcode)"
                Else
                    ' SQL Server form: nonclustered on the PRIMARY filegroup.
                    sSQL = "CREATE NONCLUSTERED INDEX " & sFieldName & " ON " & sTableName & " (Debvoudate, Debtype, Debopcode) ON [PRIMARY]"
                End If

                ' Created only when missing.
                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Second index name, same pattern.
            sFieldName = "DebOPInner1Key"

            ' Check the field name
            drFound = SchemaTable.Select("TABLE_NAME = '" & sTableName & "' AND INDEX_NAME = '" & sFieldName & "'")

            ' If the index name exist, no add needed
            bCheck = True
            ' Present index, no action.
            If drFound.Length > 0 Then
                bCheck = False
            End If

            ' If the index name does not exist, then add the index
            If bCheck Then

                If g_nDatabaseType = 0 Then
                    ' Covers Debopcode, DebTranNr2 and Debcusnum, the columns Check14's self-join
                    ' links.
                    sSQL = "CREATE INDEX " & sFieldName & " ON " & sTableName & " (Debopcode, DebTranNr2, Debcusnum)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX " & sFieldName & " ON " & sTableName & " (Debopcode, DebTranNr2, Debcusnum) ON [PRIMARY]"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' Third index name.
            sFieldName = "DebOPInner2Key"

            ' Check the field name
            drFound = SchemaTable.Select("TABLE_NAME = '" & sTableName & "' AND INDEX_NAME = '" & sFieldName & "'")

            ' If the index name exist, no add needed
            bCheck = True
            If drFound.Length > 0 Then
                bCheck = False
            End If

            ' If the index name does not exist, then add the index
            If bCheck Then

                If g_nDatabaseType = 0 Then
                    ' Covers Debvoucher, DebTranNr1 and Debcusnum.
                    sSQL = "CREATE INDEX " & sFieldName & " ON " & sTableName & " (Debvoucher, DebTranNr1, Debcusnum)"
                Else
                    sSQL = "CREATE NONCLUSTERED INDEX " & sFieldName & " ON " & sTableName & " (Debvoucher, DebTranNr1, Debcusnum) ON [PRIMARY]"
                End If

                BLLDF.ExecuteSQL(1, sSQL)

            End If

            ' True when all three were present or created.
            bReturn = True

        Catch excpt As Exception
            ' Unlike most steps, the failure result is returned explicitly.
            Return False
        End Try
        ' Returns True after all three checks completed.
        Return bReturn
    End Function

End Class
