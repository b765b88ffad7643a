' Brings a database up to the expected columns of the MLOBJ01, Object Documents, Object_Contacts
' and MLA007 tables, then fills DefaultAdrnum, DefaultCorrnum and DefaultCusnum for objects with
' exactly one MLA007 row. RunTableStructureObject runs every step in a fixed order with no version
' test. RunTableStructure runs one step by name, and only when OldVersion is lower than
' CurVersion; GetStructureName maps an index to such a name. Most steps probe a column with a
' SELECT and, when no view comes back, issue ALTER TABLE in the dialect picked by the
' constructor's database type. CheckGraphicsPath instead looks the column up in the table passed
' through dtColumn1.
Imports vallaTro
Imports fennoNex
Imports quanoNex
Imports calsaVel
Imports melraNo
Imports fenmeTia
Imports ixleNia

Public Class ctsObject

    ''' <summary>
    ''' Carries every SELECT, ALTER and UPDATE in this class, always with 1 as the first argument.
    ''' It is set only by the constructor. If it is Nothing, the probe steps swallow the resulting
    ''' errors and change nothing, and the Try-based methods fall into their Catch blocks.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing
    ''' <summary>
    ''' A value of 0 selects the dialect with ADD COLUMN and LONG, MEMO and TEXT types, and 1
    ''' selects the dbo-qualified dialect with int, nvarchar and NTEXT. Most steps test 0 and 1
    ''' explicitly and add nothing for any other value. CheckInactive, CheckLinkOrderNr and
    ''' CheckGraphicsPath send every non-zero value to their second branch.
    ''' </summary>
    Private g_nDatabaseType As Short
    Private g_DataFunctionsDB As DataFunctionsDB = Nothing
    Private g_DataFunctions As DataFunctions = Nothing
    Private arrWhere As innGlobal.utField()
    Private arrField As innGlobal.utField()
    Private dtIndex As DataTable
    ''' <summary>
    ''' Column list read only by CheckGraphicsPath, which filters it on TABLE_NAME and COLUMN_NAME,
    ''' so it needs both columns. It stays Nothing until dtColumn1 is set, and until then that step
    ''' ends in its Catch and returns False.
    ''' </summary>
    Private dtColumn As DataTable

    ''' <summary>
    ''' OldVer1 and CurVer1 are compared part by part in RunTableStructure and need at least three
    ''' dot-separated parts, such as "2.1.40". Any parts after the third are ignored.
    ''' </summary>
    Private OldVer1 As String
    Private CurVer1 As String

    Public WriteOnly Property dtIndex1() As DataTable
        Set(ByVal Value As DataTable)
            dtIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Needed only before RunTableStructure is asked for CheckGraphicsPath; RunTableStructureObject
    ''' never reads this table.
    ''' </summary>
    Public WriteOnly Property dtColumn1() As DataTable
        Set(ByVal Value As DataTable)
            dtColumn = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set, along with CurVersion, before RunTableStructure is called. Until then OldVer1
    ''' is Nothing and that method runs no step.
    ''' </summary>
    Public WriteOnly Property OldVersion() As String
        Set(ByVal Value As String)
            OldVer1 = Value
        End Set
    End Property

    ''' <summary>
    ''' When this value equals OldVersion in every part, or is lower at the first part that differs,
    ''' RunTableStructure runs nothing and returns True.
    ''' </summary>
    Public WriteOnly Property CurVersion() As String
        Set(ByVal Value As String)
            CurVer1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores only the dialect selector and the data object. The version strings and the column
    ''' table are left unset here and arrive through the write-only properties.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Calls the column steps in the order GetStructureName numbers them 0 to 18, with no version
    ''' test and with every Boolean result ignored. Each step probes first and adds only the columns
    ''' its probe does not find. CheckArtnum runs only when bPrirevia is True. CheckGraphicsPath,
    ''' index 19, is never called from here.
    ''' </summary>
    Public Sub RunTableStructureObject(ByVal bPrirevia As Boolean)
        '*** Enter Structure Changes for ctsObject below here ******
        CheckMLOBJ01()
        CheckMLOBJ01AdditionalField()
        CheckMLOBJ01DateEntered()
        CheckMLOBJ01MemoFlag()
        CheckObjectDocuments()
        CheckObjectDocLinkFolder()
        CheckMLOBJ01SerialNo()
        CheckMLOBJ01Prename()
        CheckObjectContacts()
        CheckObjectContactsSchedule()
        CheckObjectContactsHHmm()
        CheckMLOBJ01LinkAdrnum()
        CheckLinkOrderNr()
        CheckAddComments()
        CheckAddDateFields()

        CheckInactive()
        CheckColumn()
        '22.03.2018
        If bPrirevia Then CheckArtnum()

        ' Runs after every column step and changes existing rows rather than the schema. The False
        ' it returns on any exception is not looked at here.
        CheckDefaultAddAndCor()
        '*** END of create TABLE section *******
    End Sub

    ''' <summary>
    ''' Probes four columns, three on Object Documents and one on MLA007, each on its own, so a
    ''' database that already has some of them gets only the rest. The result is set to True at the
    ''' start and never changed, whatever the probes or ALTERs do.
    ''' </summary>
    Private Function CheckColumn() As Boolean
        CheckColumn = True
        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        ' With Resume Next, a failing statement is skipped. If ExecuteDataTable throws, or returns
        ' Nothing so that reading DefaultView throws, the assignment to dv does not happen and dv
        ' keeps the Nothing set just before. That is how a missing column is detected; any other
        ' reason the SELECT fails is read the same way, and a failing ALTER is skipped too.
        On Error Resume Next
        sTemp = "SELECT [Object Documents].[AdrsNr] FROM [Object Documents] "
        ' Clearing dv before each probe matters because the variable is reused. Without it, a view
        ' left from an earlier successful probe would make a missing column look present.
        dv = Nothing
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty

        ' Only types 0 and 1 have a branch here, so any other value adds nothing.
        If bIsMissing Then
            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE [Object Documents] ADD COLUMN AdrsNr LONG;"
                BLLDF.ExecuteSQL(1, sTemp)
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.[Object Documents] ADD AdrsNr [int]"
                BLLDF.ExecuteSQL(1, sTemp)
            End If
        End If

        sTemp = "SELECT [Object Documents].[DocNrAdrs] FROM [Object Documents] "
        dv = Nothing
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty

        If bIsMissing Then
            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE [Object Documents] ADD COLUMN DocNrAdrs LONG;"
                BLLDF.ExecuteSQL(1, sTemp)
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.[Object Documents] ADD DocNrAdrs [int]"
                BLLDF.ExecuteSQL(1, sTemp)
            End If
        End If

        sTemp = "SELECT [Object Documents].[Scanned] FROM [Object Documents] "
        dv = Nothing
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty

        If bIsMissing Then
            If g_nDatabaseType = 0 Then
                ' The dialects differ here. Type 0 adds a nullable BIT with default 0, while type
                ' 1 declares NOT NULL DEFAULT 0, which fills existing rows with 0 as the column is
                ' added.
                sTemp = "ALTER TABLE [Object Documents] ADD COLUMN Scanned BIT DEFAULT 0 NULL;"
                BLLDF.ExecuteSQL(1, sTemp)
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.[Object Documents] ADD Scanned [BIT] NOT NULL DEFAULT 0"
                BLLDF.ExecuteSQL(1, sTemp)
            End If
        End If

        ' This probe reads MLA007, not Object Documents. If MLA007 itself cannot be read, the
        ' ALTER is still tried and its failure skipped.
        sTemp = "SELECT [MLA007].[Type] FROM [MLA007] "
        dv = Nothing
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty

        If bIsMissing Then
            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE [MLA007] ADD COLUMN Type TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.[MLA007] ADD Type [nvarchar](50)"
                BLLDF.ExecuteSQL(1, sTemp)
            End If
        End If

    End Function

    ''' <summary>
    ''' Adds the Inactive flag to MLOBJ01 when the probe fails, and returns True whatever happens.
    ''' </summary>
    Private Function CheckInactive() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        sTemp = "SELECT [MLOBJ01].[Inactive] FROM [MLOBJ01] "
        dv = Nothing
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty

        If bIsMissing Then
            ' The branch is Else rather than a test for 1, so every non-zero type gets the NOT
            ' NULL DEFAULT 0 form. That statement names MLOBJ01 without the dbo prefix that the
            ' other type 1 statements carry.
            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Inactive BIT DEFAULT 0 NULL;"
            Else
                sTemp = "ALTER TABLE MLOBJ01 ADD Inactive [BIT] NOT NULL DEFAULT 0;"
            End If

            BLLDF.ExecuteSQL(1, sTemp)
        End If

        Return True

    End Function

    ' 07.10.2008
    Private Function CheckAddDateFields() As Boolean

        Dim sTemplate As String
        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False
        Dim nCounter As Short

        On Error Resume Next
        ' Probes and adds Objdate26 through Objdate40, fifteen columns, one at a time. For
        ' nCounter = 31 the name is "Objdate31" and the probe is SELECT [MLOBJ01].[Objdate31].
        ' Because each name is probed separately, a table that already has Objdate26 to Objdate33
        ' gets only Objdate34 to Objdate40.
        For nCounter = 26 To 40
            sTemplate = "Objdate" & nCounter.ToString
            sTemp = "SELECT [MLOBJ01].[" & sTemplate & "] FROM [MLOBJ01] "
            dv = Nothing
            dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
            bIsMissing = (dv Is Nothing)
            sTemp = String.Empty
            Err.Clear()

            If bIsMissing Then
                If g_nDatabaseType = 0 Then
                    sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN " & sTemplate & " DATE;"
                    BLLDF.ExecuteSQL(1, sTemp)
                    Err.Clear()
                ElseIf g_nDatabaseType = 1 Then
                    sTemp = "ALTER TABLE dbo.MLOBJ01 ADD " & sTemplate & " [DATETIME]"
                    BLLDF.ExecuteSQL(1, sTemp)
                    Err.Clear()
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Uses the same loop pattern as CheckAddDateFields for Objtext51 through Objtext60, ten text
    ''' columns. Type 0 uses TEXT (50) and type 1 VARCHAR(50), while CheckMLOBJ01AdditionalField
    ''' uses NVARCHAR(50) for Objtext41 to Objtext50.
    ''' </summary>
    Private Function CheckAddComments() As Boolean

        Dim sTemplate As String
        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False
        Dim nCounter As Short

        On Error Resume Next
        For nCounter = 51 To 60
            sTemplate = "Objtext" & nCounter.ToString
            sTemp = "SELECT [MLOBJ01].[" & sTemplate & "] FROM [MLOBJ01] "
            dv = Nothing
            dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
            bIsMissing = (dv Is Nothing)
            sTemp = String.Empty
            Err.Clear()

            If bIsMissing Then
                If g_nDatabaseType = 0 Then
                    sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN " & sTemplate & " TEXT (50);"
                    BLLDF.ExecuteSQL(1, sTemp)
                    Err.Clear()
                ElseIf g_nDatabaseType = 1 Then
                    sTemp = "ALTER TABLE dbo.MLOBJ01 ADD " & sTemplate & " VARCHAR(50)"
                    BLLDF.ExecuteSQL(1, sTemp)
                    Err.Clear()
                End If
            End If
        Next

        Return True

    End Function

    '22.03.2018
    Private Function CheckArtnum() As Boolean

        ' Adds the 30-character ObjArtnum column. RunTableStructureObject calls this only when
        ' bPrirevia is True, but RunTableStructure calls it by name without that flag.
        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        sTemp = "SELECT [MLOBJ01].[ObjArtnum] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN ObjArtnum TEXT (30);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD ObjArtnum VARCHAR(30)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 25.02.2009
    Private Function CheckLinkOrderNr() As Boolean

        ' Only DocOrdernr is probed. DocProjnr is never checked on its own and is added only
        ' together with DocOrdernr. Every non-zero type takes the INT branch.
        On Error Resume Next
        Dim bIsMissing As Boolean
        ' TOP 1 keeps this probe to a single row, while the other probes in this class select the
        ' column from every row.
        Dim sSQL As String = "SELECT TOP 1 "
        sSQL &= "[Object Documents].DocOrdernr FROM [Object Documents] "
        Dim dv As DataView = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
        If dv Is Nothing Then
            bIsMissing = True
        End If

        If bIsMissing Then
            If g_nDatabaseType = 0 Then
                sSQL = "ALTER TABLE [Object Documents] ADD COLUMN [DocOrdernr] INTEGER;"
                BLLDF.ExecuteSQL(1, sSQL)
                sSQL = "ALTER TABLE [Object Documents] ADD COLUMN [DocProjnr] INTEGER;"
                BLLDF.ExecuteSQL(1, sSQL)
            Else
                sSQL = "ALTER TABLE dbo.[Object Documents] ADD [DocOrdernr] INT"
                BLLDF.ExecuteSQL(1, sSQL)
                sSQL = "ALTER TABLE dbo.[Object Documents] ADD [DocProjnr] INT"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
        End If

        Return True

    End Function

    ' 08.08.2008
    Private Function CheckMLOBJ01LinkAdrnum() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds LinkAdrnum, a LONG on type 0 and an int on type 1, when the probe finds none.
        sTemp = "SELECT [MLOBJ01].[LinkAdrnum] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN LinkAdrnum Long;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD LinkAdrnum int"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckMLOBJ01() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds the Objmemo long-text column, MEMO for type 0 and nText for type 1. It is step 0
        ' both in RunTableStructureObject and in GetStructureName.
        sTemp = "SELECT [MLOBJ01].[Objmemo] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objmemo MEMO;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objmemo nText"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckMLOBJ01AdditionalField() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Only Objdate21 is probed. When it is missing, all fifteen columns Objdate21 to Objdate25
        ' and Objtext41 to Objtext50 are added in one run. When it exists, the other fourteen are
        ' taken as present and are not probed.
        sTemp = "SELECT [MLOBJ01].[Objdate21] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                ' Each ALTER runs on its own under Resume Next. One that fails, for instance
                ' because that column already exists, does not stop the ones after it.
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objdate21 DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objdate22 DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objdate23 DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objdate24 DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objdate25 DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext41 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext42 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext43 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext44 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext45 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext46 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext47 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext48 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext49 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Objtext50 TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objdate21 DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objdate22 DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objdate23 DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objdate24 DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objdate25 DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext41 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext42 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext43 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext44 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext45 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext46 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext47 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext48 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext49 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Objtext50 NVARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckMLOBJ01DateEntered() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' DateEntered is the only probe. DateUpdated is added with it and is never checked alone.
        sTemp = "SELECT [MLOBJ01].[DateEntered] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN DateEntered DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN DateUpdated DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD DateEntered DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD DateUpdated DATETIME;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckMLOBJ01MemoFlag() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds the bMemoUp flag when the probe finds none.
        sTemp = "SELECT [MLOBJ01].[bMemoUp] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN bMemoUp BIT;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                ' On type 1 the column is added as nullable, and the named default constraint
                ' follows in a second statement. Existing rows therefore keep NULL, and only later
                ' inserts that omit the column get 0.
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD bMemoUp bit NULL;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
                sTemp = "ALTER TABLE dbo.[MLOBJ01] ADD CONSTRAINT DF_MLOBJ01_bMemoUp DEFAULT (0) FOR bMemoUp "
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 01.07.2008
    ' new field Doctype Added to Object Documents
    Private Function CheckObjectDocuments() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds Doctype as a SMALLINT on type 0 but an INT on type 1, so the two dialects give it
        ' different ranges.
        sTemp = "SELECT [Object Documents].[Doctype] FROM [Object Documents] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE [Object Documents] ADD COLUMN Doctype SMALLINT;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.[Object Documents] ADD Doctype INT"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    ' new field LinkFolder Added to Object Documents
    Private Function CheckObjectDocLinkFolder() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' On type 1 this follows the same two-statement pattern as bMemoUp. A nullable bit is
        ' added, then the named constraint DF_Object_Documents_LinkFolder with default 0, which
        ' leaves existing rows NULL.
        sTemp = "SELECT [Object Documents].[LinkFolder] FROM [Object Documents] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE [Object Documents] ADD COLUMN LinkFolder BIT;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.[Object Documents] ADD LinkFolder bit NULL"
                BLLDF.ExecuteSQL(1, sTemp)
                sTemp = "ALTER TABLE dbo.[Object Documents] ADD CONSTRAINT DF_Object_Documents_LinkFolder DEFAULT (0) FOR LinkFolder"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckMLOBJ01SerialNo() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds ObjSerialNo as 50-character text, VARCHAR on type 1.
        sTemp = "SELECT [MLOBJ01].[ObjSerialNo] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN ObjSerialNo TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD ObjSerialNo VARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckMLOBJ01Prename() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Follows the same probe-and-add pattern as CheckMLOBJ01SerialNo, for the 50-character
        ' Prename column on MLOBJ01.
        sTemp = "SELECT [MLOBJ01].[Prename] FROM [MLOBJ01] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE MLOBJ01 ADD COLUMN Prename TEXT (50);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.MLOBJ01 ADD Prename VARCHAR(50)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckObjectContacts() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds Priority to Object_Contacts with room for five characters.
        sTemp = "SELECT [Object_Contacts].[Priority] FROM [Object_Contacts] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN Priority TEXT (5);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.Object_Contacts ADD Priority VARCHAR(5)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    ' 09.02.2009
    Private Function CheckObjectContactsSchedule() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Runs three independent probes on Object_Contacts. The first checks Schedule alone. The
        ' second checks OrderDate, which stands for OrderDate, DateSent, ConStatus and ConMemo.
        ' The third checks MOSent, which gets a default constraint on type 1. dv is reset to
        ' Nothing before each later probe, so one group's result never hides another's.
        sTemp = "SELECT [Object_Contacts].[Schedule] FROM [Object_Contacts] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN Schedule DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.Object_Contacts ADD Schedule DATETIME"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        dv = Nothing
        bIsMissing = False

        ' Only OrderDate is probed here. DateSent, ConStatus and ConMemo are added with it and are
        ' not checked on their own.
        sTemp = "SELECT [Object_Contacts].[OrderDate] FROM [Object_Contacts] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN OrderDate DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN DateSent DATE;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN ConStatus TEXT(255);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN ConMemo MEMO;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.Object_Contacts ADD OrderDate DATETIME"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.Object_Contacts ADD DateSent DATETIME"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.Object_Contacts ADD ConStatus NVARCHAR(255)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

                sTemp = "ALTER TABLE dbo.Object_Contacts ADD ConMemo NTEXT"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()


            End If
        End If


        ' 09.02.2009
        dv = Nothing

        sTemp = "SELECT [Object_Contacts].[MOSent] FROM [Object_Contacts] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()


        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN MOSent Bit;"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                ' As with bMemoUp, the column is nullable and existing rows keep NULL. The default
                ' of 0 from the named constraint applies to later inserts.
                sTemp = "ALTER TABLE dbo.Object_Contacts ADD MOSent Bit NULL"
                BLLDF.ExecuteSQL(1, sTemp)
                sTemp = "ALTER TABLE dbo.[Object_Contacts] ADD CONSTRAINT DF_Object_Contacts_MOSent DEFAULT (0) FOR MOSent"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()

            End If

        End If

        Return True

    End Function

    ' 04.07.2008
    Private Function CheckObjectContactsHHmm() As Boolean

        Dim sTemp As String = String.Empty
        Dim dv As DataView = Nothing
        Dim bIsMissing As Boolean = False

        On Error Resume Next
        ' Adds HHmm as 10-character text on Object_Contacts.
        sTemp = "SELECT [Object_Contacts].[HHmm] FROM [Object_Contacts] "
        dv = BLLDF.ExecuteDataTable(1, sTemp).DefaultView
        bIsMissing = (dv Is Nothing)
        sTemp = String.Empty
        Err.Clear()

        If bIsMissing Then

            If g_nDatabaseType = 0 Then
                sTemp = "ALTER TABLE Object_Contacts ADD COLUMN HHmm TEXT (10);"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            ElseIf g_nDatabaseType = 1 Then
                sTemp = "ALTER TABLE dbo.Object_Contacts ADD HHmm VARCHAR(10)"
                BLLDF.ExecuteSQL(1, sTemp)
                Err.Clear()
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Fills the default links of objects that have none. The first query returns each MLOBJ01.Nr
    ''' whose DefaultAdrnum is NULL or 0 and that joins to exactly one MLA007 row. For each of
    ''' these, the MLA007 Adrnum is read again; if there is one row with a value above 0,
    ''' DefaultCorrnum, DefaultAdrnum and DefaultCusnum are set. Any exception ends the loop and
    ''' returns False, and updates already issued stay in place because nothing here rolls them
    ''' back.
    ''' </summary>
    Private Function CheckDefaultAddAndCor() As Boolean

        Dim sTemp As String
        Dim dt1 As DataTable
        Dim dt2 As DataTable

        Try

            'Get Objects without Default Address
            'and where there is only one address connected to the object
            sTemp = "SELECT [MLOBJ01].[Nr] FROM [MLOBJ01] INNER JOIN [MLA007] ON [MLOBJ01].[Nr] = [MLA007].[Objnum] WHERE [MLOBJ01].[DefaultAdrnum] IS NULL OR [MLOBJ01].[DefaultAdrnum] = 0 "
            ' HAVING COUNT = 1 counts the joined MLA007 rows per object. An object linked to two
            ' MLA007 rows is skipped and left unchanged.
            sTemp = sTemp & "GROUP BY [MLOBJ01].[Nr] HAVING COUNT([MLOBJ01].[Nr]) = 1"
            sTemp = sTemp & ";"

            ' If this returns Nothing, reading dt1.Rows throws, and the Catch returns False before
            ' any update.
            dt1 = BLLDF.ExecuteDataTable(1, sTemp)

            Dim i1 As Integer

            With dt1

                For i1 = 0 To dt1.Rows.Count - 1
                    With .Rows(i1)

                        ' Reading the rows again gives the actual Adrnum value, which the grouped
                        ' query does not return.
                        sTemp = "SELECT [MLA007].[Adrnum] FROM [MLA007] WHERE [MLA007].[Objnum] = " & .Item("Nr")
                        dt2 = BLLDF.ExecuteDataTable(1, sTemp)

                        If dt2.Rows.Count = 1 Then
                            ' Val turns an empty or NULL Adrnum, whose ToString is "", into 0, so
                            ' such rows are passed over before CLng below could fail on them. For
                            ' example, object Nr 17 with one MLA007 row whose Adrnum is 305 gets
                            ' DefaultCorrnum 305, DefaultAdrnum 305 and DefaultCusnum from
                            ' CheckCustomer(305).
                            If Val(dt2.Rows(0).Item("Adrnum").ToString) > 0 Then

                                'Save Default Cor.
                                sTemp = "UPDATE [MLOBJ01] SET "
                                ' DefaultCorrnum is written in its own UPDATE before the other two
                                ' columns. If the second UPDATE does not take effect,
                                ' DefaultAdrnum stays NULL or 0, so the next run selects the
                                ' object again.
                                sTemp = sTemp & "[MLOBJ01].[DefaultCorrnum] = " & dt2.Rows(0).Item("Adrnum").ToString & " "
                                sTemp = sTemp & ("WHERE (([MLOBJ01].[Nr] = " & .Item("Nr") & ")) ")

                                BLLDF.ExecuteSQL(1, sTemp)

                                ' - Save Default Add. and Cus.
                                sTemp = "UPDATE [MLOBJ01] SET "
                                sTemp = sTemp & "[MLOBJ01].[DefaultAdrnum] = " & dt2.Rows(0).Item("Adrnum").ToString & ", "
                                ' CheckCustomer's text is spliced in as it is: the customer
                                ' number, "0" when several customers match, or "-1" when none
                                ' does.
                                sTemp = sTemp & "[MLOBJ01].[DefaultCusnum] = " & CheckCustomer(CLng(dt2.Rows(0).Item("Adrnum"))) & " "
                                sTemp = sTemp & ("WHERE (([MLOBJ01].[Nr] = " & .Item("Nr") & ")) ")

                                BLLDF.ExecuteSQL(1, sTemp)

                            End If
                        End If

                    End With

                Next
            End With

            CheckDefaultAddAndCor = True

        Catch excp As Exception
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Looks up the MLC001 rows whose Cusadnum equals the given address number and returns the
    ''' result as text ready to place in SQL. It returns the single Cusnum when exactly one row
    ''' matches, "0" for more than one, and "-1" for none. For example, two rows with Cusadnum 305
    ''' give "0". If the query or the conversion throws, the error is swallowed and the empty string
    ''' is returned.
    ''' </summary>
    Public Function CheckCustomer(ByVal lAdNr As Long) As String

        Dim dv As DataView
        Dim lCusNr As Long
        Dim sReturn As String = ""

        Try

            'Get Customer from HRecadr;

            Dim sql As String
            sql = "SELECT MLC001.Cusnum "
            sql = sql & "From MLC001 "
            ' For lAdNr = 305 the statement ends WHERE (((MLC001.Cusadnum)=305));.
            sql = sql & "WHERE (((MLC001.Cusadnum)=" & Val(lAdNr) & "));"

            dv = BLLDF.ExecuteDataTable(1, sql).DefaultView

            ' A count above 1 is reported as "0" rather than picking one of the customers, so
            ' CheckDefaultAddAndCor then stores 0 as DefaultCusnum.
            If dv.Count > 1 Then
                sReturn = "0"
            ElseIf dv.Count = 1 Then
                ' ToString then CLng means a NULL Cusnum becomes "" and CLng throws. The Catch
                ' swallows that, so the empty result is returned.
                lCusNr = CLng(dv.Item(0).Item("Cusnum").ToString)
                sReturn = CStr(lCusNr)
            Else
                sReturn = "-1"
            End If

            dv = Nothing

        Catch excp As Exception

        End Try

        Return sReturn

    End Function

    ''' <summary>
    ''' Maps 0 to 18 to the steps in the order RunTableStructureObject calls them, and 19 to
    ''' CheckGraphicsPath, which only RunTableStructure can run. Each returned name is one that
    ''' RunTableStructure matches. Any other index, such as -1 or 20, gives the empty string, which
    ''' matches no step.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String

        GetStructureName = ""

        Try

            Select Case nIndex
                Case 0
                    GetStructureName = "CheckMLOBJ01"
                Case 1
                    GetStructureName = "CheckMLOBJ01AdditionalField"
                Case 2
                    GetStructureName = "CheckMLOBJ01DateEntered"
                Case 3
                    GetStructureName = "CheckMLOBJ01MemoFlag"
                Case 4
                    GetStructureName = "CheckObjectDocuments"
                Case 5
                    GetStructureName = "CheckObjectDocLinkFolder"
                Case 6
                    GetStructureName = "CheckMLOBJ01SerialNo"
                Case 7
                    GetStructureName = "CheckMLOBJ01Prename"
                Case 8
                    GetStructureName = "CheckObjectContacts"
                Case 9
                    GetStructureName = "CheckObjectContactsSchedule"
                Case 10
                    GetStructureName = "CheckObjectContactsHHmm"
                Case 11
                    GetStructureName = "CheckMLOBJ01LinkAdrnum"
                Case 12
                    GetStructureName = "CheckLinkOrderNr"
                Case 13
                    GetStructureName = "CheckAddComments"
                Case 14
                    GetStructureName = "CheckAddDateFields"
                Case 15
                    GetStructureName = "CheckInactive"
                Case 16
                    GetStructureName = "CheckColumn"
                Case 17
                    GetStructureName = "CheckArtnum"
                Case 18
                    GetStructureName = "CheckDefaultAddAndCor"
                Case 19
                    GetStructureName = "CheckGraphicsPath"
            End Select

        Catch excp As Exception

        End Try

    End Function

    ''' <summary>
    ''' Runs the single step named by sName, compared without regard to case, but only when the
    ''' version test below finds the old version lower. The result is that step's Boolean. An
    ''' unknown name, equal versions or a lower current version all leave the initial True. A
    ''' Nothing sName throws on ToUpper and is caught, which also returns True.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean

        Dim bResult As Boolean

        Try

            Dim sCurVer As String()
            Dim sOldVer As String()

            Dim nCurVersion As Integer
            Dim nOldVersion As Integer

            bResult = True

            ' Use the Version Number to check if the structure has to be changed
            Try
                ' An unset or short version string gives fewer than three parts, so reading index
                ' 2 throws. If OldVer1 is short, both numbers stay 0; if only CurVer1 is short,
                ' the Catch sets nOldVersion to 0 while nCurVersion is still 0. Either way 0 < 0
                ' is False and no step runs.
                sCurVer = Split(CurVer1, ".")
                sOldVer = Split(OldVer1, ".")

                ' The first of the three dot-separated parts that differs, from the left, is
                ' compared. For example, old "2.1.40" and current "2.2.12" give 1 and 2, so the
                ' check runs. Val turns a non-numeric part into 0.
                nOldVersion = CInt(Val(sOldVer(2).ToString))
                nCurVersion = CInt(Val(sCurVer(2).ToString))
                If CInt(Val(sOldVer(1).ToString)) <> CInt(Val(sCurVer(1).ToString)) Then
                    nOldVersion = CInt(Val(sOldVer(1).ToString))
                    nCurVersion = CInt(Val(sCurVer(1).ToString))
                End If
                If CInt(Val(sOldVer(0).ToString)) <> CInt(Val(sCurVer(0).ToString)) Then
                    nOldVersion = CInt(Val(sOldVer(0).ToString))
                    nCurVersion = CInt(Val(sCurVer(0).ToString))
                End If
            Catch excp As Exception
                nOldVersion = 0
            End Try

            ' Old "3.0.5" against current "2.9.9" differ in the first part, so 3 and 2 are
            ' compared and nothing runs. Old and current both "2.1.40" give 40 and 40, so nothing
            ' runs either.
            If nOldVersion < nCurVersion Then

                Select Case sName.ToUpper
                    Case "CheckMLOBJ01".ToUpper
                        bResult = CheckMLOBJ01()
                    Case "CheckMLOBJ01AdditionalField".ToUpper
                        bResult = CheckMLOBJ01AdditionalField()
                    Case "CheckMLOBJ01DateEntered".ToUpper
                        bResult = CheckMLOBJ01DateEntered()
                    Case "CheckMLOBJ01MemoFlag".ToUpper
                        bResult = CheckMLOBJ01MemoFlag()
                    Case "CheckObjectDocuments".ToUpper
                        bResult = CheckObjectDocuments()
                    Case "CheckObjectDocLinkFolder".ToUpper
                        bResult = CheckObjectDocLinkFolder()
                    Case "CheckMLOBJ01SerialNo".ToUpper
                        bResult = CheckMLOBJ01SerialNo()
                    Case "CheckMLOBJ01Prename".ToUpper
                        bResult = CheckMLOBJ01Prename()
                    Case "CheckObjectContacts".ToUpper
                        bResult = CheckObjectContacts()
                    Case "CheckObjectContactsSchedule".ToUpper
                        bResult = CheckObjectContactsSchedule()
                    Case "CheckObjectContactsHHmm".ToUpper
                        bResult = CheckObjectContactsHHmm()
                    Case "CheckMLOBJ01LinkAdrnum".ToUpper
                        bResult = CheckMLOBJ01LinkAdrnum()
                    Case "CheckLinkOrderNr".ToUpper
                        bResult = CheckLinkOrderNr()
                    Case "CheckAddComments".ToUpper
                        bResult = CheckAddComments()
                    Case "CheckAddDateFields".ToUpper
                        bResult = CheckAddDateFields()
                    Case "CheckInactive".ToUpper
                        bResult = CheckInactive()
                    Case "CheckColumn".ToUpper
                        bResult = CheckColumn()
                    Case "CheckArtnum".ToUpper
                        bResult = CheckArtnum()
                    Case "CheckDefaultAddAndCor".ToUpper
                        bResult = CheckDefaultAddAndCor()
                    Case "CheckGraphicsPath".ToUpper
                        bResult = CheckGraphicsPath()
                End Select

            End If


        Catch excp As Exception

        End Try

        Return bResult

    End Function

    Public Sub RunTableStructureAlways()

    End Sub

    ''' <summary>
    ''' Unlike the other steps, this one finds the column in the dtColumn table instead of probing
    ''' with SELECT. If no row names MLOBJ01, nothing is done and True is returned. If MLOBJ01 is
    ''' listed but no row pairs it with Objgraphics, a long-text column is added: Memo for type 0,
    ''' NTEXT for any other type. A Nothing dtColumn, or an ExecuteSQL that throws, ends in the
    ''' Catch and returns False.
    ''' </summary>
    Private Function CheckGraphicsPath() As Boolean

        Dim sName As String = String.Empty
        Dim drFound As DataRow()

        Dim sTable As String = String.Empty
        Dim sStatement As String = String.Empty
        Dim rstr As String = String.Empty

        Dim bMissing As Boolean = False

        Try

            sName = "CheckGraphicsPath"
            sTable = "MLOBJ01"
            sStatement = "Objgraphics"

            'Table exists?
            drFound = dtColumn.Select("TABLE_NAME = '" & sTable & "'")

            If drFound.Length > 0 Then

                'Statement does not exist?
                drFound = dtColumn.Select("TABLE_NAME = '" & sTable & "' AND COLUMN_NAME = '" & sStatement & "'")

                ' Select returns an empty array, not Nothing, when no row matches, so a length of
                ' 0 means the column is not listed.
                bMissing = drFound.Length <= 0

                If bMissing Then

                    If g_nDatabaseType = 0 Then

                        rstr = "ALTER TABLE [" & sTable & "] ADD COLUMN [" & sStatement & "] Memo;"

                    Else

                        rstr = "ALTER TABLE [dbo].[" & sTable & "] ADD [" & sStatement & "] [NTEXT];"

                    End If

                    BLLDF.ExecuteSQL(1, rstr)

                End If

            End If

            CheckGraphicsPath = True

        Catch excp As Exception
            Return False
        End Try

    End Function


End Class
