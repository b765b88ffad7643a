' Brings an older database up to a newer schema by adding the columns it lacks, and by dropping
' one index, through a series of private CheckTblStruc routines. Each routine probes for a column
' with a one-column SELECT through BLLDF and treats a Nothing DataView as a missing column. It
' then sends an ALTER TABLE ... ADD in the dialect chosen by g_nDatabaseType, so the constructor
' must supply both values before any routine runs. Errors are swallowed, by On Error Resume Next
' or by an empty Catch, so a failed probe or ALTER never stops the steps after it. Several
' routines let one probe decide whether a whole group of related columns is added.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports melraNo

Partial Public Class ctsCRM
#Region "Declarations"

    ''' <summary>
    ''' Every probe and every ALTER in the CheckTblStruc routines goes through this object, which
    ''' the constructor sets. If it is Nothing, each probe raises an error that is resumed past, so
    ''' each DataView stays Nothing. Every column then counts as missing, and each ALTER fails
    ''' silently in the same way.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL
    ''' <summary>
    ''' Selects the DDL dialect. 0 produces Access/Jet-style statements (LONG, TEXT(n), trailing
    ''' semicolon, no schema), and 1 produces dbo-qualified statements with INT, NVARCHAR and [BIT]
    ''' NOT NULL. Any other value leaves strSQL as String.Empty when ExecuteSQL is called.
    ''' </summary>
    Private g_nDatabaseType As Short
    Private g_DatafunctionsDB As quanoNex.DataFunctionsDB
    Private g_Datafunctions As quanoNex.DataFunctions
    Private ct As ctCRM
    Private globalvars As ixleNia.innFormats
    Private OLEDBConn1 As OleDb.OleDbConnection
    Private dtIndex As DataTable
    Private dtColumns As DataTable
    Private bCreate As Boolean
    Private Const APP_DVR As Double = 120
    Private arrField() As innGlobal.utField
    Private arrWhere() As innGlobal.utField

    Private CurVer1 As String
    Private OldVer1 As String

    ''' <summary>
    ''' These setters have no Get, so a caller can inject values or collaborators into the instance
    ''' but can never read them back through the property.
    ''' </summary>
    Public WriteOnly Property GlobalVariables() As ixleNia.innFormats
        Set(ByVal Value As ixleNia.innFormats)
            globalvars = Value
        End Set
    End Property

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

    Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal value As DataTable)
            dtIndex = value
        End Set
    End Property

    Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal value As DataTable)
            dtColumns = value
        End Set
    End Property


    Public WriteOnly Property g_DatafunctionsDB1() As quanoNex.DataFunctionsDB
        Set(ByVal Value As quanoNex.DataFunctionsDB)
            g_DatafunctionsDB = Value
        End Set
    End Property

    Public WriteOnly Property g_Datafunctions1() As quanoNex.DataFunctions
        Set(ByVal Value As quanoNex.DataFunctions)
            g_Datafunctions = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the database type and the BLLDF object are set here. Both are read by every
    ''' CheckTblStruc routine, so they must be fixed before any of them runs; the other
    ''' collaborators arrive through the write-only properties.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

#End Region

#Region "Public Properties"

    Public bYesCust As Boolean
    Public bYesSupp As Boolean
    Public bCheckTblStruc As Boolean
    Public bDisplayDEDU As Boolean

#End Region

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc61
    '
    ' NOTE: Check whether the Modules field exists in MLB002,currencies Englich
    '
    ' 
    ' HIST: Added    15 Sep 2005
    ' ---------------------------------------------------------
    Private Function CheckTblStruc61() As Boolean
        'TASK:  create the Modules field for MLB002,Report Names Originale and Kopien
        Dim strSQL As String
        Dim dataView As DataView = Nothing
        Dim bFieldError As Boolean = False

        ' The function starts out False, but because errors are resumed past, control reaches the
        ' final True assignment whatever the probes and ALTERs did. The result therefore does not
        ' say whether any column was actually added.
        CheckTblStruc61 = False
        ' From here on, a failing call does not leave the function; execution moves to the next
        ' statement. The DataView-is-Nothing test below depends on this behaviour.
        On Error Resume Next
        bFieldError = False
        strSQL = "SELECT [MLB002].[Modules] FROM [MLB002] "
        ' If the column does not exist, the query fails, either by raising an error or by
        ' returning Nothing, whose DefaultView access then raises. Under Resume Next the
        ' assignment is skipped, so dataView keeps the Nothing it held before this line.
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        ' A missing column shows up only as a Nothing view. An empty table whose column exists
        ' still yields a view, so it counts as present and nothing is altered.
        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        ' Clears the error left by a failed probe so that it does not carry over into the ALTER
        ' step or the next probe.
        Err().Clear()

        If bFieldError Then
            ' For example, with g_nDatabaseType = 0 the statement is the unqualified MLB002 form
            ' ending in a semicolon; with 1 it targets dbo.MLB002 and has no semicolon.
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLB002 ADD Modules VARCHAR(30);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLB002 ADD Modules VARCHAR(30)"
                End If
            End If
            ' The ALTER runs only when the probe found no column. If it fails, for instance
            ' because the table itself is missing, the error is cleared on the next line and the
            ' function goes on.
            BLLDF.ExecuteSQL(1, strSQL)
        End If
        Err().Clear()
        ' Resetting the view is needed before each probe. If it were not reset, a view left over
        ' from the previous successful probe would survive a failing probe, and the missing column
        ' would look present.
        dataView = Nothing
        'Report names.Originale
        strSQL = "SELECT [Report Names].[Originale] FROM [Report Names] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                ' Integer columns are declared LONG in the type-0 dialect and INT in the type-1
                ' dialect. Text columns pair VARCHAR or TEXT(n) with VARCHAR or NVARCHAR in the
                ' same way.
                strSQL = "ALTER TABLE [Report Names] ADD Originale LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD Originale INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If
        Err().Clear()
        dataView = Nothing
        'Report names.Kopien
        strSQL = "SELECT [Report Names].[Kopien] FROM [Report Names] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE [Report Names] ADD Kopien LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Report Names] ADD Kopien INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        Err().Clear()
        dataView = Nothing

        strSQL = "SELECT [MLB001].[CpyEmail] FROM [MLB001] "
        ' This probe and the Currencies probe pass 0 as the first argument, where the earlier
        ' probes in this routine pass 1. Each matching ALTER passes the same value, so the probe
        ' and the change go to the same target.
        dataView = BLLDF.ExecuteDataTable(0, strSQL).DefaultView
        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLB001 ADD CpyEmail TEXT(100);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLB001 ADD CpyEmail NVARCHAR(100)"
                End If
            End If
            ' Pairs with the probe above by passing the same first argument, 0. Sending the ALTER
            ' with 1 would change a different target from the one that was checked.
            BLLDF.ExecuteSQL(0, strSQL)
        End If
        Err().Clear()
        dataView = Nothing

        strSQL = "SELECT [Currencies].[English] FROM [Currencies] "
        dataView = BLLDF.ExecuteDataTable(0, strSQL).DefaultView
        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE Currencies ADD English TEXT(30);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.Currencies ADD English NVARCHAR(30)"
                End If
            End If
            BLLDF.ExecuteSQL(0, strSQL)
        End If
        Err().Clear()
        dataView = Nothing

        ' Reached after all five checks, each handled independently: MLB002.Modules, Report
        ' Names.Originale and Kopien, MLB001.CpyEmail and Currencies.English. A failure in one
        ' does not keep the later ones from running.
        CheckTblStruc61 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc60
    '
    ' NOTE: Check whether the Status field exists in PlanSchedule.
    '
    ' 
    ' HIST: Added    15 Jan 2005
    ' ---------------------------------------------------------
    Private Function CheckTblStruc60() As Boolean
        'TASK:  create the Status field for PlanSchedule
        Dim strSQL As String
        Dim dataView As DataView = Nothing
        Dim bFieldError As Boolean = False

        ' Holds a single check, and its result is always True once the body is reached, because
        ' errors are resumed past.
        CheckTblStruc60 = False
        On Error Resume Next
        bFieldError = False
        strSQL = "SELECT [PlanSchedule].[Status] FROM [PlanSchedule] "
        ' Same probe pattern as the other routines: a missing Status column leaves dataView as
        ' Nothing, and that triggers the ALTER below.
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE PlanSchedule ADD Status VARCHAR(5);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.PlanSchedule ADD Status VARCHAR(5)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        CheckTblStruc60 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc59
    '
    ' NOTE: Check whether the index exists in CampaignRelation.
    '
    ' 
    ' HIST: Added    06 Dec 2004    Campaign 
    ' ---------------------------------------------------------
    Private Function CheckTblStruc59() As Boolean
        'TASK:  create the PrimaryKey Index for CampaignRelation
        Dim strSQL As String
        Dim str As String
        Dim bIndexError As Boolean
        Dim err As Exception

        ' Unlike the other routines, this one probes nothing. It tries the DROP unconditionally
        ' and relies on the Try/Catch to absorb any failure, such as the index not existing.
        CheckTblStruc59 = False

        Try
            ' The result is set to True before the DROP runs. When ExecuteSQL throws, the empty
            ' Catch returns that True, so success and failure give the same result.
            CheckTblStruc59 = True
            ' The same text is used for both database types; no dialect branch is chosen here.
            strSQL = "DROP INDEX PrimaryKey ON CampaignRelation"
            BLLDF.ExecuteSQL(1, strSQL)
            CheckTblStruc59 = True

        Catch err
        End Try
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc58
    '
    ' NOTE: Check whether the Rank field exists in MLACompetition.
    '
    ' 
    ' HIST: Added    07 Sep 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc58() As Boolean
        'TASK:  create the Rank field for MLACompetition
        Dim strSQL As String
        Dim dataView As DataView = Nothing
        Dim bFieldError As Boolean = False

        ' Single check for MLACompetition.Rank, two characters wide in both dialects. The result
        ' is True once the body runs.
        CheckTblStruc58 = False
        On Error Resume Next
        bFieldError = False
        strSQL = "SELECT [MLACompetition].[Rank] FROM [MLACompetition] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLACompetition ADD Rank VARCHAR(2);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLACompetition ADD Rank VARCHAR(2)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        CheckTblStruc58 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc57
    '
    ' NOTE: Check whether the UseDefault and ImportType fields exists in MLAConfig.
    '
    ' 
    ' HIST: Added    28 Aug 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc57() As Boolean
        'TASK:  create the UseDefault and ImportType Field
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        ' Runs six independent checks: five on MLAConfig (UseDefault, ImportType, OneRow,
        ' OnlyAdrs, EmpFields) and one on MLAConfig1 (OneRow). Each check resets dataView, probes,
        ' clears the error and adds the column when it is missing. A column that is already
        ' present is skipped without affecting the others.
        CheckTblStruc57 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        dataView = Nothing
        strSQL = "SELECT [MLAConfig].[UseDefault] FROM [MLAConfig] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLAConfig ADD UseDefault VARCHAR(1);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLAConfig ADD UseDefault VARCHAR(1)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        Err().Clear()
        ' The view must be reset here, or the view from the UseDefault probe would hide a missing
        ' ImportType column.
        dataView = Nothing
        strSQL = "SELECT [MLAConfig].[ImportType] FROM [MLAConfig] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLAConfig ADD ImportType VARCHAR(1);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLAConfig ADD ImportType VARCHAR(1)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        Err().Clear()
        dataView = Nothing
        strSQL = "SELECT [MLAConfig].[OneRow] FROM [MLAConfig] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLAConfig ADD OneRow VARCHAR(1);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLAConfig ADD OneRow VARCHAR(1)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        Err().Clear()
        dataView = Nothing
        'MLAConfig1
        strSQL = "SELECT [MLAConfig1].[OneRow] FROM [MLAConfig1] "
        ' This probe targets a second table, MLAConfig1, with the same column name, OneRow. That
        ' table is checked and altered separately from MLAConfig.
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLAConfig1 ADD OneRow VARCHAR(1);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLAConfig1 ADD OneRow VARCHAR(1)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        Err().Clear()
        dataView = Nothing
        strSQL = "SELECT [MLAConfig].[OnlyAdrs] FROM [MLAConfig] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLAConfig ADD OnlyAdrs VARCHAR(1);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLAConfig ADD OnlyAdrs VARCHAR(1)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        Err().Clear()
        dataView = Nothing
        strSQL = "SELECT [MLAConfig].[EmpFields] FROM [MLAConfig] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLAConfig ADD EmpFields VARCHAR(1);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLAConfig ADD EmpFields VARCHAR(1)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If
        ' Every ALTER in this routine uses VARCHAR(1) in both dialects, so the added flags each
        ' hold one character.
        CheckTblStruc57 = True
    End Function


    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc48
    '
    ' NOTE: Check whether the  Adrcomm_*Businss-names* fields exists in MLA001.
    '
    ' 
    ' HIST: Added    13 May 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc48() As Boolean
        'TASK:  create the Adrcomm_Businss-names Fields
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean
        Dim i As Short

        ' Only the presence of Adrcomm11 decides whether the whole range Adrcomm11 to Adrcomm15 is
        ' added. If Adrcomm11 exists but a later one in that range does not, nothing is added.
        CheckTblStruc48 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA001].[Adrcomm11] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            ' For example, when i = 11 the type-0 text is "ALTER TABLE MLA001 ADD Adrcomm11
            ' VARCHAR(30);". The loop issues five such statements, for 11 to 15.
            For i = 11 To 15
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLA001 ADD Adrcomm" & CStr(i) & " VARCHAR(30);"
                Else
                    If g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcomm" & CStr(i) & " VARCHAR(30)"
                    End If
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                ' Clearing after each ALTER lets the loop go on if one column in the range already
                ' exists and its ALTER fails.
                Err().Clear()
            Next i

        End If
        CheckTblStruc48 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc64
    '
    ' NOTE: Check whether the Adrcomm14, Adrcomm15 fields exists in MLA001.
    '
    ' HIST: Added     05 May 2007
    ' ---------------------------------------------------------
    Private Function CheckTblStruc64() As Boolean
        'TASK:  create the Adrcomm14, Adrcomm15 Fields

        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        ' Adrcomm14 and Adrcomm15 are probed separately, and each is added as VARCHAR(50). If
        ' CheckTblStruc48 has already created them as VARCHAR(30), both probes succeed and the
        ' width 50 is never applied. The final width depends on which routine creates the column
        ' first.
        CheckTblStruc64 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA001].[Adrcomm14] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then

            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adrcomm14 VARCHAR(50);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcomm14 VARCHAR(50)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If
        ' The view is reset so that a successful Adrcomm14 probe cannot make a missing Adrcomm15
        ' look present.
        dataView = Nothing
        strSQL = "SELECT [MLA001].[Adrcomm15] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then

            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adrcomm15 VARCHAR(50);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcomm15 VARCHAR(50)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
        End If

        CheckTblStruc64 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc49
    '
    ' NOTE: Check whether the Adrcomm_* fields exists in MLA001.
    '
    ' 
    ' HIST: Added    13 May 2004
    '       Changed  27 Apr 2005    increased limit of MAX.number Adrcomm
    ' ---------------------------------------------------------
    Private Function CheckTblStruc49() As Boolean
        'TASK:  create the Adrcomm Fields

        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean
        Dim i As Short
        Dim MaxAdrComm As Integer
        Dim sFieldName As String = String.Empty
        Dim sFieldFormat As String
        Dim nFieldLength As Integer
        Dim bCheck As Boolean

        ' Holds several probes, and some of them gate whole batches of columns on MLA001. The
        ' Adrcomm16 probe decides four loops, Adrcheck11 and Adrcbofield1 are probed on their own,
        ' and AdrInactive, Adrphone1 and Adrphone2 each get a single probe. Each ALTER is followed
        ' by Err().Clear(), so a column that already exists does not stop the rest.
        CheckTblStruc49 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA001].[Adrcomm16] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        ' When Adrcomm16 is missing, this block tries 15 Adrcomm columns (16–30), 14 Adrdate
        ' columns (17–30), 7 Adrnumfield columns (9–15) and 5 Adrcheck columns (11–15), which is
        ' 41 ALTER statements in all.
        If bFieldError Then
            ' For example, with g_nDatabaseType = 1 and i = 20 the statement is "ALTER TABLE
            ' dbo.MLA001 ADD Adrcomm20 VARCHAR(30)".
            For i = 16 To 30
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLA001 ADD Adrcomm" & CStr(i) & " VARCHAR(30);"
                Else
                    If g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcomm" & CStr(i) & " VARCHAR(30)"
                    End If
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                Err().Clear()
            Next i

            ' The date columns start at 17, not 16, so only Adrdate17 to Adrdate30 are attempted
            ' here.
            For i = 17 To 30
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLA001 ADD Adrdate" & CStr(i) & " DATETIME;"
                Else
                    If g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLA001 ADD Adrdate" & CStr(i) & " DATETIME"
                    End If
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                Err().Clear()
            Next i

            ' Numeric columns are declared LONG for type 0 and INT for type 1, matching the
            ' integer mapping used elsewhere in this class.
            For i = 9 To 15
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLA001 ADD Adrnumfield" & CStr(i) & " LONG;"
                Else
                    If g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLA001 ADD Adrnumfield" & CStr(i) & " INT"
                    End If
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                Err().Clear()
            Next i

            ' The two dialects differ in nullability. Type 0 declares the bit column as nullable
            ' with default 0, while type 1 declares it NOT NULL with default 0, so existing rows
            ' receive 0.
            For i = 11 To 15
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLA001 ADD Adrcheck" & CStr(i) & " BIT DEFAULT 0 NULL;"
                Else
                    If g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcheck" & CStr(i) & " [BIT] NOT NULL DEFAULT 0"
                    End If
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                Err().Clear()
            Next i

        End If
        dataView = Nothing

        ' Adrcheck11 is probed again on its own. A database that already had Adrcomm16, and so
        ' skipped the batch above, can still be missing it.
        strSQL = "SELECT [MLA001].[Adrcheck11] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adrcheck11 BIT DEFAULT 0 NULL;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcheck11 [BIT] NOT NULL DEFAULT 0"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        dataView = Nothing
        strSQL = "SELECT [MLA001].[Adrcbofield1] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()

        If bFieldError Then
            ' When Adrcbofield1 is missing, all ten columns Adrcbofield1 to Adrcbofield10 are
            ' attempted, each as VARCHAR(150).
            For i = 1 To 10
                If g_nDatabaseType = 0 Then
                    strSQL = "ALTER TABLE MLA001 ADD Adrcbofield" & CStr(i) & " VARCHAR(150);"
                Else
                    If g_nDatabaseType = 1 Then
                        strSQL = "ALTER TABLE dbo.MLA001 ADD Adrcbofield" & CStr(i) & " VARCHAR(150)"
                    End If
                End If
                BLLDF.ExecuteSQL(1, strSQL)
                Err().Clear()
            Next i

        End If
        dataView = Nothing
        ' AdrInactive uses the same bit definitions as the Adrcheck columns: nullable with default
        ' 0 for type 0, NOT NULL with default 0 for type 1.
        strSQL = "SELECT [MLA001].[AdrInactive] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD AdrInactive BIT DEFAULT 0 NULL;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD AdrInactive [BIT] NOT NULL DEFAULT 0"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        dataView = Nothing
        ' The phone columns are Unicode text in type 1 (NVARCHAR(20)) and TEXT(20) in type 0. Each
        ' has its own probe, so either one can be added without the other.
        strSQL = "SELECT [MLA001].[Adrphone1] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adrphone1 TEXT(20);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adrphone1 NVARCHAR(20)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If
        dataView = Nothing
        strSQL = "SELECT [MLA001].[Adrphone2] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adrphone2 TEXT(20);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adrphone2 NVARCHAR(20)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        CheckTblStruc49 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc50
    '
    ' NOTE: Check whether the Adrpicpath fields exists in MLA001.
    '
    ' 
    ' HIST: Added    13 May 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc50() As Boolean
        'TASK:  create the Adrpicpath Field
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        CheckTblStruc50 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA001].[Adrpicpath] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        ' Adds Adrpicpath to MLA001 only when the probe fails; CheckTblStruc52 does the same for
        ' MLA002.
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adrpicpath VARCHAR(150);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adrpicpath VARCHAR(150)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        CheckTblStruc50 = True
    End Function


    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc51
    '
    ' NOTE: Check whether the Adremaildoc field exists in MLA001.
    '
    ' 
    ' HIST: Added    01 Mar 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc51() As Boolean
        'TASK:  create the Adremaildoc Field
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        CheckTblStruc51 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA001].[Adremaildoc] FROM [MLA001] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        ' Only Adremaildoc is probed, and it gates both columns. If Adremaildoc exists but
        ' AdrCampaign does not, AdrCampaign is never added.
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD Adremaildoc LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD Adremaildoc INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()

            ' The AdrCampaign ALTER runs even if the Adremaildoc ALTER just failed, because that
            ' error was cleared on the line above.
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA001 ADD AdrCampaign LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA001 ADD AdrCampaign INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        CheckTblStruc51 = True
    End Function


    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc52
    '
    ' NOTE: Check whether the Adrpicpath field exists in MLA002.
    '
    ' 
    ' HIST: Added    13 May 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc52() As Boolean
        'TASK:  create the Adrpicpath Field
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        CheckTblStruc52 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA002].[Adrpicpath] FROM [MLA002] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        ' Same check as CheckTblStruc50, but against table MLA002.
        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA002 ADD Adrpicpath VARCHAR(150);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA002 ADD Adrpicpath VARCHAR(150)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        CheckTblStruc52 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc53
    '
    ' NOTE: Check whether the Aconumfield9, Aconumfield10 exist in MLA002.
    '
    ' 
    ' HIST: Added    01 Sept 07    Enhancement: Campaigns
    ' ---------------------------------------------------------
    Private Function CheckTblStruc53() As Boolean
        'TASK:  create the Aconumfield9, Aconumfield10 Fields
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        CheckTblStruc53 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [MLA002].[Aconumfield9] FROM [MLA002] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        ' Aconumfield10 is added only when Aconumfield9 is missing. A database that has 9 but not
        ' 10 keeps lacking 10.
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA002 ADD Aconumfield9 LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA002 ADD Aconumfield9 INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()

            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE MLA002 ADD Aconumfield10 LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.MLA002 ADD Aconumfield10 INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        CheckTblStruc53 = True
    End Function

    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc54
    '
    ' NOTE: Check whether the DateSent and DateEntered fields exist in CRM_Emails.
    '
    ' 
    ' HIST: Added    13 May 2004
    ' ---------------------------------------------------------
    Private Function CheckTblStruc54() As Boolean
        'TASK:  create the DateSent Field for CRM_Emails
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        CheckTblStruc54 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [CRM_Emails].[DateSent] FROM [CRM_Emails] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        ' DateEntered is added only inside this branch, so its presence depends on the DateSent
        ' probe and is never probed on its own.
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE CRM_Emails ADD DateSent DATETIME;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.CRM_Emails ADD DateSent DATETIME"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()

            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE CRM_Emails ADD DateEntered DATETIME;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.CRM_Emails ADD DateEntered DATETIME"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        CheckTblStruc54 = True
    End Function


    ' ---------------------------------------------------------
    ' SUB:  CheckTblStruc55
    '
    ' NOTE: Check whether the DocType, LinkType and DocSubType fields exist in Address Documents.
    '
    ' 
    ' HIST: Added    Sep 2005
    ' ---------------------------------------------------------
    Private Function CheckTblStruc55() As Boolean
        'TASK:  create the DocType, LinkType and DocSubType Fields for Address Documents
        Dim strSQL As String
        Dim dataView As DataView
        Dim bFieldError As Boolean

        CheckTblStruc55 = False
        On Error Resume Next
        strSQL = String.Empty
        bFieldError = False
        strSQL = "SELECT [Address Documents].[DocType] FROM [Address Documents] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        ' The table name contains a space, so it is bracketed in both dialects. The type-1 form
        ' qualifies it as dbo.[Address Documents].
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE [Address Documents] ADD DocType LONG;"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Address Documents] ADD DocType INT"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If

        ' Each of the three columns on Address Documents gets its own reset, probe and ALTER, so
        ' DocType, LinkType and DocSubType are added independently.
        dataView = Nothing
        strSQL = "SELECT [Address Documents].[LinkType] FROM [Address Documents] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE [Address Documents] ADD LinkType VARCHAR(150);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Address Documents] ADD LinkType VARCHAR(150)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If
        dataView = Nothing
        strSQL = "SELECT [Address Documents].[DocSubType] FROM [Address Documents] "
        dataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

        bFieldError = (dataView Is Nothing)
        strSQL = String.Empty
        Err().Clear()
        If bFieldError Then
            If g_nDatabaseType = 0 Then
                strSQL = "ALTER TABLE [Address Documents] ADD DocSubType VARCHAR(50);"
            Else
                If g_nDatabaseType = 1 Then
                    strSQL = "ALTER TABLE dbo.[Address Documents] ADD DocSubType VARCHAR(50)"
                End If
            End If
            BLLDF.ExecuteSQL(1, strSQL)
            Err().Clear()
        End If
        ' As in the other routines, True here only means the body ran through. Whether each ALTER
        ' succeeded is not reported.
        CheckTblStruc55 = True
    End Function


End Class
