' Upgrades an existing database's tables and creates uniquely named temporary tables. The caller
' supplies the old and current version strings through OldVersion and CurVersion, and a
' column-schema snapshot through dtColumn. RunTableStructure runs one named step only when the
' current version is newer than the old one, and GetStructureName turns an index into such a name.
' RunTableStructureAlways runs a fixed series of steps whatever the versions are, and some of
' those steps run only on Access. Each schema step looks up a table and column in the snapshot,
' then sends Access or SQL Server ALTER TABLE text through the database helper given to the
' constructor.
Imports System.Data.OleDb

Partial Public Class ctsGL
    ''' <summary>
    ''' Database helper received in the constructor. Table-existence checks, InitDB and every ALTER
    ''' statement in this class go through it.
    ''' </summary>
    Dim BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private g_DatafunctionsDB As quanoNex.DataFunctionsDB = Nothing
    ''' <summary>
    ''' Holds the date format read in the constructor, the company currency set through
    ''' g_sCompanyCurrency, and the company number used to build the temporary-table key.
    ''' </summary>
    Dim globalvars As New ixleNia.innFormats
    Private g_DataFunctions As quanoNex.DataFunctions = Nothing
    Dim arrField() As melraNo.innGlobal.utField
    Dim arrWhere() As melraNo.innGlobal.utField
    Private MLG003 As melraNo.innGlobal.TableType
    Private MLG005 As melraNo.innGlobal.TableType
    ''' <summary>
    ''' Picks the SQL dialect in each schema step (Access or SQL Server) and decides which
    ''' Access-only steps RunTableStructureAlways runs. It is also passed on to ctGL.
    ''' </summary>
    Private g_nDatabaseType As Short
    Private innTemporaryConString As New fennoNex.DbTempHelperDA
    Private F As New fenmeTia.Formats
    Private g_Messages As calsaVel.Messages = Nothing
    Private OLEDBConn1 As OleDbConnection

    Private SchemaTable As DataTable
    ''' <summary>
    ''' Column schema with TABLE_NAME and COLUMN_NAME columns, which the Check steps query with
    ''' DataTable.Select. The ALTER statements do not update it, so it describes the schema as it
    ''' was when it was supplied.
    ''' </summary>
    Private SchemaTableT As DataTable

    Public WriteOnly Property dtIndex As DataTable
        Set(ByVal Value As DataTable)

            SchemaTable = Value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before RunTableStructure runs a Check step. With SchemaTableT still Nothing, the
    ''' first Select throws, the step's Catch swallows the exception, and the step returns False.
    ''' </summary>
    Public WriteOnly Property dtColumn As DataTable
        Set(ByVal Value As DataTable)

            SchemaTableT = Value
        End Set
    End Property

    Dim sBad_Vouchers As String = String.Empty
    Dim sBad_VouchersA As String = String.Empty
    Dim sUnbal1A As String
    Dim sUnbal2A As String
    Dim sSplitErrors As String
    Dim sSupport_8_0 As String
    Dim sMLG003Temp As String
    ''' <summary>
    ''' Named codes that match the values of ADO's DataTypeEnum for the types they name.
    ''' </summary>
    Const adDate As Integer = 7
    Const adDouble As Integer = 5
    Const adSmallInt As Integer = 2
    Const adInteger As Integer = 3
    Const adLongVarWChar As Integer = 203


    ''' <summary>
    ''' Dot-separated version strings. RunTableStructure needs at least three parts in each, and
    ''' RunTableStructureAlways reads only the first four characters of OldVer1.
    ''' </summary>
    Private CurVer1 As String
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
    ''' Any exception here, for example while reading the date format, is swallowed. The object then
    ''' keeps whatever fields were assigned before the failure.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL, ByVal g_DatafunctionsDB1 As quanoNex.DataFunctionsDB, ByVal g_Datafunctions1 As quanoNex.DataFunctions)
        Try

            g_nDatabaseType = nDatabaseType
            BLLDF = blldf1
            g_DatafunctionsDB = g_DatafunctionsDB1
            g_DataFunctions = g_Datafunctions1
            globalvars.g_sDateFormat = New fenmeTia.InitVars().GetDateFormat
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates a copy of sOrigName's table under a name that does not exist yet, records that name
    ''' against the company and module, and returns it. On any failure it returns "".
    ''' </summary>
    Public Function CreateTemporaryTable(ByVal sOrigName As String, ByVal nModNumber As Short, Optional ByVal sFields As String = "") As String

        Dim sTempName As String
        Dim ctsBasicClass As Object = Nothing

        Try

            sTempName = sOrigName

            ' Only module 7 builds a ctGL. Any other number leaves ctsBasicClass as Nothing, so
            ' the CreateTempTable call below throws and the function returns "".
            Select Case nModNumber

                Case 7 'Booking
                    ctsBasicClass = New ctGL(g_nDatabaseType, BLLDF)
            End Select

            ' The letter "a" is appended until the name is free. If "Temp" and "Tempa" exist, the
            ' result is "Tempaa". The existence check runs before the module number is validated.
            Do While BLLDF.TableExists(1, sTempName)
                sTempName = sTempName & "a"
            Loop

            ' A value made only of spaces counts as empty, and the two-argument overload is used.
            If Trim(sFields) <> "" Then

                ' Late-bound call on an Object, so the overload is chosen at run time from the
                ' argument count.
                ctsBasicClass.CreateTempTable(sOrigName, sTempName, sFields)

            Else
                ctsBasicClass.CreateTempTable(sOrigName, sTempName)
            End If

            ' The key is the company number followed by the module number as text. Company 12 with
            ' module 7 gives "127".
            g_DataFunctions.SaveTemp2INI(sTempName, globalvars.g_lCompanyNr.ToString & nModNumber.ToString)

        Catch ex As Exception

            ' This "" is also returned when the table was already created but saving its name
            ' failed. In that case the caller gets no name for a table that exists.
            CreateTemporaryTable = ""
            Exit Function

        End Try

        CreateTemporaryTable = sTempName

    End Function
    Public WriteOnly Property g_sCompanyCurrency() As Object
        Set(ByVal Value As Object)
            globalvars.g_sCompanyCurrency = Value
        End Set
    End Property
    ''' <summary>
    ''' Passes every argument to the helper unchanged. This class adds no connection handling of its
    ''' own.
    ''' </summary>
    Public Sub InitDB(ByVal nWhat As Short, ByVal Factory As Integer, ByVal g_sServer As String, ByVal g_sCatalog As String, ByVal g_sLoginName As String, ByVal g_sPassword As String, ByVal g_bWindowsAuthentication As Boolean)

        BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)

    End Sub
    ''' <summary>
    ''' Maps indexes 0 to 55 to step names spelled exactly as the cases in RunTableStructure,
    ''' including the lower-case ones such as "check4". Any other index gives "". The table's order,
    ''' not the number inside a name, sets the order for a caller that steps through the indexes.
    ''' For example, index 1 is Check28.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String

        Dim sReturn As String = ""

        ' The Select Case cannot throw, so this handler never changes the result.
        Try
            Select Case nIndex
                Case 0
                    sReturn = "CheckBkgVoucher"
                Case 1
                    sReturn = "Check28"
                Case 2
                    sReturn = "Check9"
                Case 3
                    sReturn = "Check10"
                Case 4
                    sReturn = "Check12"
                Case 5
                    sReturn = "Check1"
                Case 6
                    sReturn = "Check2"
                Case 7
                    sReturn = "check4"
                Case 8
                    sReturn = "check5"
                Case 9
                    sReturn = "check6"
                Case 10
                    sReturn = "check7"
                Case 11
                    sReturn = "check8"
                Case 12
                    sReturn = "check11"
                Case 13
                    sReturn = "check13"
                Case 14
                    sReturn = "Corr_FCAmount"
                Case 15
                    sReturn = "CorrectVATSeq"
                Case 16
                    sReturn = "CorrectVATSeqA"
                Case 17
                    sReturn = "Check29"
                Case 18
                    sReturn = "Check30"
                Case 19
                    sReturn = "Check31"
                Case 20
                    sReturn = "check20"
                Case 21
                    sReturn = "check21"
                Case 22
                    sReturn = "Check15"
                Case 23
                    sReturn = "Check14"
                Case 24
                    sReturn = "Check16"
                Case 25
                    sReturn = "Check17"
                Case 26
                    sReturn = "Check18"
                Case 27
                    sReturn = "Check19"
                Case 28
                    sReturn = "Check22"
                Case 29
                    sReturn = "Check24"
                Case 30
                    sReturn = "Check25"
                Case 31
                    sReturn = "check26"
                Case 32
                    sReturn = "check27"
                Case 33
                    sReturn = "Check38"
                Case 34
                    sReturn = "Check39"
                Case 35
                    sReturn = "Check40"
                Case 36
                    sReturn = "Check43"
                Case 37
                    sReturn = "Check44"
                Case 38
                    sReturn = "Check37"
                Case 39
                    sReturn = "Check35"
                Case 40
                    sReturn = "Check41"
                Case 41
                    sReturn = "Check42"
                Case 42
                    sReturn = "Check45"
                Case 43
                    sReturn = "Check46"
                Case 44
                    sReturn = "Check47"
                Case 45
                    sReturn = "Check48"
                Case 46
                    sReturn = "Check49"
                Case 47
                    sReturn = "Check50"
                Case 48
                    sReturn = "Check51"
                Case 49
                    sReturn = "Check52"
                Case 50
                    sReturn = "Check53"
                Case 51
                    sReturn = "Check54"
                Case 52
                    sReturn = "Check55"
                Case 53
                    sReturn = "Check56"
                Case 54
                    sReturn = "Check57"
                Case 55
                    sReturn = "Check58"
            End Select

        Catch ex As Exception

        End Try

        GetStructureName = sReturn
    End Function

    ''' <summary>
    ''' Returns True when the step was skipped, when the name matches no case, or when the step
    ''' succeeded. It returns the step's own result otherwise.
    ''' </summary>
    Public Function RunTableStructure(ByVal sName As String) As Boolean

        Dim aCutCurVers() As String
        Dim aCutOldVers() As String
        Dim nCurVersMajor As Integer
        Dim nOldVersMajor As Integer
        Dim bRunSteps As Boolean

        Dim sStatement As String = String.Empty
        Dim sSt As String = String.Empty
        Dim sTB As String = String.Empty

        Try
            Try
                ' Each version string is cut on "." with no trimming, so "4.2.17 " leaves a
                ' trailing space in the third part. Val ignores that space.
                aCutCurVers = Split(CurVer1, ".")
                aCutOldVers = Strings.Split(OldVer1, ".")

                ' The current version is indexed first. If CurVer1 has fewer than three parts, the
                ' throw happens before nCurVersMajor is set, so it stays 0 and the fallback below
                ' never runs a step.
                nCurVersMajor = Val(aCutCurVers(2).ToString)
                nOldVersMajor = Val(aCutOldVers(2).ToString)
                bRunSteps = IsVersionNewer(aCutOldVers, aCutCurVers)
            Catch ex As Exception
                ' Fallback when a version has fewer than three parts. With current "4.2.17" and
                ' old "4.2", nCurVersMajor is already 17, so 0 < 17 and the steps run. With
                ' current "4.2", nothing runs.
                nOldVersMajor = 0
                bRunSteps = nOldVersMajor < nCurVersMajor
            End Try

            RunTableStructure = True
            ' The first three dot-separated parts of each version are compared in order, each as
            ' read by Val. "4.2.17" over "4.2.16" runs the step, and so does "5.0.1" over "4.9.9".
            ' When all three parts are equal, every step is skipped and True is returned.
            If bRunSteps Then
                ' "CorrectVATSeq" and "CorrectVATSeqA" return True without doing any work. An
                ' unmatched name, including the "" from an out-of-range index, leaves the True set
                ' above.
                Select Case sName
                    Case "CheckBkgVoucher"
                        RunTableStructure = CheckBkgVoucher()
                    Case "Check28"
                        RunTableStructure = Check28()
                    Case "Check9"
                        RunTableStructure = Check9()
                    Case "Check10"
                        RunTableStructure = Check10()
                    Case "Check12"
                        RunTableStructure = Check12()
                    Case "Check1"
                        RunTableStructure = Check1()
                    Case "Check2"
                        RunTableStructure = Check2()
                    Case "check4"
                        RunTableStructure = check4()
                    Case "check5"
                        RunTableStructure = check5()
                    Case "check6"
                        RunTableStructure = check6()
                    Case "check7"
                        RunTableStructure = check7()
                    Case "check8"
                        RunTableStructure = check8()
                    Case "check11"
                        RunTableStructure = check11()
                    Case "check13"
                        RunTableStructure = check13()
                    Case "Corr_FCAmount"
                        RunTableStructure = Corr_FCAmount()
                    Case "CorrectVATSeq"
                        RunTableStructure = True
                    Case "CorrectVATSeqA"
                        RunTableStructure = True
                    Case "Check29"
                        RunTableStructure = Check29()
                    Case "Check30"
                        RunTableStructure = Check30()
                    Case "Check31"
                        RunTableStructure = Check31()
                    Case "check20"
                        RunTableStructure = check20()
                    Case "check21"
                        RunTableStructure = check21()
                    Case "Check15"
                        RunTableStructure = Check15()
                    Case "Check14"
                        RunTableStructure = Check14()
                    Case "Check16"
                        RunTableStructure = Check16()
                    Case "Check17"
                        RunTableStructure = Check17()
                    Case "Check18"
                        RunTableStructure = Check18()
                    Case "Check19"
                        RunTableStructure = Check19()
                    Case "Check22"
                        RunTableStructure = Check22()
                    Case "Check24"
                        RunTableStructure = Check24()
                    Case "Check25"
                        RunTableStructure = Check25()
                    Case "check26"
                        RunTableStructure = check26()
                    Case "check27"
                        RunTableStructure = check27()
                    Case "Check38"
                        RunTableStructure = Check38()
                    Case "Check39"
                        RunTableStructure = Check39()
                    Case "Check40"
                        RunTableStructure = Check40()
                    Case "Check43"
                        RunTableStructure = Check43()
                    Case "Check44"
                        RunTableStructure = Check44()
                    Case "Check37"
                        RunTableStructure = Check37()
                    Case "Check35"
                        RunTableStructure = Check35()
                    Case "Check41"
                        RunTableStructure = Check41()
                    Case "Check42"
                        RunTableStructure = Check42()
                    Case "Check45"
                        RunTableStructure = Check45()
                    Case "Check46"
                        RunTableStructure = Check46()
                    Case "Check47"
                        RunTableStructure = Check47()
                    Case "Check48"
                        RunTableStructure = Check48()
                    Case "Check49"
                        RunTableStructure = Check49()
                    Case "Check50"
                        RunTableStructure = Check50()
                    Case "Check51"
                        RunTableStructure = Check51()
                    Case "Check52"
                        RunTableStructure = Check52()
                    Case "Check53"
                        RunTableStructure = Check53()
                    Case "Check54"
                        RunTableStructure = Check54()
                    Case "Check55"
                        RunTableStructure = Check55()
                    Case "Check56"
                        RunTableStructure = Check56()
                    Case "Check57"
                        RunTableStructure = Check57()
                    Case "Check58"
                        RunTableStructure = Check58()

                End Select
            End If

        Catch ex2 As Exception

        End Try

    End Function

    ''' <summary>
    ''' The first of the three parts that differ decides the result. Val compares them as numbers,
    ''' so old "4.9.0" is older than current "4.10.0" even though "9" sorts after "10" as text.
    ''' Callers must pass arrays with at least three elements.
    ''' </summary>
    Private Function IsVersionNewer(ByVal aOld() As String, ByVal aCur() As String) As Boolean
        For i As Integer = 0 To 2
            If Val(aOld(i)) <> Val(aCur(i)) Then
                Return Val(aOld(i)) < Val(aCur(i))
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs on every call, without comparing the two versions. Only Check3 depends on OldVer1.
    ''' </summary>
    Public Sub RunTableStructureAlways()

        Dim bReturn As Boolean

        Try

            bReturn = True

            ' Val reads the leading number of the first four characters. "2.10.5" gives "2.10",
            ' which reads as 2.1, so Check3 runs. "3.0.1" gives "3.0.", which reads as 3, so it is
            ' skipped.
            If Val(Left(OldVer1, 4)) < 3 Then
                bReturn = Check3()
            End If

            ' These four steps run only on Access, in this order, before Check23.
            If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                bReturn = AutoBalance()
                bReturn = AutoCorrectSplit()
                bReturn = Support_8_0()
                bReturn = SetNewMLG003()
            End If

            ' VB's And is not short-circuit, so Check23 runs even when bReturn is already False.
            ' Check32 below runs the same way.
            bReturn = bReturn And Check23()

            bReturn = S129Routines()

            bReturn = bReturn And Check32()

            ' Check36 is the last step, and it runs only on Access.
            If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                bReturn = Check36()
            End If

        Catch ex As Exception

            ' An exception that escapes any step ends the sub there and skips every step after it.
            Exit Sub

        End Try

    End Sub
    ''' <summary>
    ''' Adds a CalcMethod bit column to Chart of Accounts when the table exists without it. It
    ''' returns True when the table is missing or the column is already there.
    ''' </summary>
    Private Function Check58() As Boolean

        Dim bReturn As Boolean
        Dim aSchema As DataView = Nothing

        Check58 = False

        Try
            ' Table names need an exact match. The bracketed name with spaces is matched as plain
            ' text here.
            Dim dRows As DataRow() = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'CalcMethod'")

                ' True here means the column is absent and must be added.
                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                ' Resets the VB Err object. An exception thrown by ExecuteSQL still goes to the
                ' Catch below and makes the step return False.
                Err.Clear()

                If bReturn Then
                    ' On SQL Server the column is NOT NULL with default 0, which fills existing
                    ' rows with 0. The Access statement declares the column nullable.
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE [Chart of Accounts] ADD COLUMN CalcMethod BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.[Chart of Accounts] ADD CalcMethod BIT NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                    Err.Clear()
                End If
            End If

            Check58 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the Bruttogewinn and Deactivate bit columns to both Chart of Accounts and MLG001, each
    ''' only where the table exists and the column is missing.
    ''' </summary>
    Private Function Check57() As Boolean

        Dim bReturn As Boolean
        Dim aSchema As DataView = Nothing

        Check57 = False

        Try
            Dim dRows As DataRow() = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'Bruttogewinn'")

                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                Err.Clear()

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE [Chart of Accounts] ADD COLUMN Bruttogewinn BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.[Chart of Accounts] ADD Bruttogewinn BIT NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                    Err.Clear()
                End If
            End If

            ' MLG001 gets the same Bruttogewinn column as Chart of Accounts, with the same types
            ' for each dialect.
            dRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Bruttogewinn'")

                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                Err.Clear()

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE MLG001 ADD COLUMN Bruttogewinn BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.MLG001 ADD Bruttogewinn BIT NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                    Err.Clear()
                End If
            End If
        Catch ex As Exception
        End Try

        ' A separate Try block, so a failure while adding Bruttogewinn does not stop the
        ' Deactivate columns. Only this second block sets the True result, so an error in the
        ' first block alone is not reported.
        Try
            Dim dRows As DataRow() = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'Chart of Accounts' AND COLUMN_NAME = 'Deactivate'")

                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                Err.Clear()

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE [Chart of Accounts] ADD COLUMN Deactivate BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.[Chart of Accounts] ADD Deactivate BIT NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                    Err.Clear()
                End If
            End If

            ' Checks MLG001 for Deactivate as well, on its own, so either table can be updated
            ' without the other.
            dRows = SchemaTableT.Select("TABLE_NAME = 'MLG001'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'MLG001' AND COLUMN_NAME = 'Deactivate'")

                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                Err.Clear()

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE MLG001 ADD COLUMN Deactivate BIT DEFAULT 0 NULL;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.MLG001 ADD Deactivate BIT NOT NULL DEFAULT 0;"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                    Err.Clear()
                End If
            End If

            Check57 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds a nullable TFlag integer column and a 20-character BkgSupVoucherNr text column to
    ''' MLG005T, then to MLG005. Each column is added only where its table exists and the column is
    ''' missing.
    ''' </summary>
    Private Function Check56() As Boolean

        Dim bReturn As Boolean
        Dim aSchema As DataView = Nothing

        Check56 = False

        Try
            Dim dRows As DataRow() = SchemaTableT.Select("TABLE_NAME = 'MLG005T'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'TFlag'")

                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        ' Access LONG and SQL Server INT are the integer types of each dialect.
                        ' Neither statement sets a default, so existing rows get NULL.
                        sSql = "ALTER TABLE MLG005T ADD COLUMN TFlag LONG;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.MLG005T ADD TFlag INT"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                End If

                dRows = SchemaTableT.Select("TABLE_NAME = 'MLG005T' AND COLUMN_NAME = 'BkgSupVoucherNr'")

                bReturn = dRows.Length <= 0

                ' Cleared so that the TFlag statement is never sent again when the dialect matches
                ' neither branch.
                sSql = String.Empty

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE MLG005T ADD COLUMN BkgSupVoucherNr TEXT(20);"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.MLG005T ADD BkgSupVoucherNr [NVARCHAR](20)"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                End If
            End If

            ' All four additions share one Try. An exception on MLG005T skips MLG005 and makes the
            ' step return False.
            dRows = SchemaTableT.Select("TABLE_NAME = 'MLG005'")
            If dRows.Length > 0 Then

                dRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'TFlag'")

                bReturn = dRows.Length <= 0

                Dim sSql As String = String.Empty

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE MLG005 ADD COLUMN TFlag LONG;"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.MLG005 ADD TFlag INT"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                End If

                dRows = SchemaTableT.Select("TABLE_NAME = 'MLG005' AND COLUMN_NAME = 'BkgSupVoucherNr'")

                bReturn = dRows.Length <= 0

                sSql = String.Empty

                If bReturn Then
                    If g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_ACCESS Then
                        sSql = "ALTER TABLE MLG005 ADD COLUMN BkgSupVoucherNr TEXT(20);"
                    ElseIf g_nDatabaseType = CTSadoDatabase.DatabaseTypes.CTS_SQLServer Then

                        sSql = "ALTER TABLE dbo.MLG005 ADD BkgSupVoucherNr [NVARCHAR](20)"
                    End If

                    BLLDF.ExecuteSQL(CTSadoDatabase.QueryType.nRunQuery, sSql)
                End If
            End If

            Check56 = True
        Catch ex As Exception
        End Try
    End Function


End Class
