' Sets up and applies database schema upgrades by adding or widening columns through the
' DatabaseFunctionBL helper. A caller builds the object with its helper references, sets the
' write-only properties, and then runs RunTableStructureAlways or RunTableStructureSQLAP.
' RunTableStructureSQLAP compares the entry assembly's version with a version stored under the key
' FAP6. When the stored version is older, it runs the ten CheckSQL routines in a fixed order, and
' it saves the new version only if every one of them returned True. Each CheckSQL routine first
' inspects the existing column and changes the schema only when that inspection calls for it.
' GetStructureName maps an index to a routine name.
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
#End Region

Partial Public Class ctsAP

    ''' <summary>
    ''' Every schema lookup and ALTER/UPDATE/CREATE statement in the CheckSQL routines runs through
    ''' this helper, so it must be set by a constructor before any of them is called.
    ''' </summary>
    Private BLLDF As vallaTro.DatabaseFunctionBL = Nothing
    Private innTemporaryConString As New fennoNex.DbTempHelperDA
    Private g_nDatabaseType As Short
    Private SchemaTable As DataTable
    Private SchemaTableT As DataTable
    Private dtTemp As DataTable
    Private bAddText As Boolean
    Private OLEDBConn1 As OleDb.OleDbConnection
    Private CompanyCurrency1 As String
    Private CompanyFormat1 As Integer
    Private DecimalDigits1 As Integer
    Private DateFormat1 As String
    Private CurVer1 As String
    ''' <summary>
    ''' Set through OldVersion and read by RunTableStructureAlways, which parses only its first four
    ''' characters as a number.
    ''' </summary>
    Private OldVer1 As String
    ''' <summary>
    ''' Reads and writes the FAP6 version marker in RunTableStructureSQLAP, and is Nothing when the
    ''' two-argument constructor is used.
    ''' </summary>
    Private g_DataFunctionsDB As quanoNex.DataFunctionsDB = Nothing
    Private g_DataFunctions As quanoNex.DataFunctions = Nothing
    Private arrWhere() As melraNo.innGlobal.utField
    Private arrField() As melraNo.innGlobal.utField

    Private sRepNames() As String


    Private rsK As DataView
    Private rsV As DataView
    Private rsGT As DataView
    Private rsG As DataView

    Private m_bSPF As Boolean

    Public WriteOnly Property dtIndex() As DataTable
        Set(ByVal value As DataTable)
            SchemaTable = value
        End Set
    End Property

    Public WriteOnly Property dtColumn() As DataTable
        Set(ByVal value As DataTable)
            SchemaTableT = value
        End Set
    End Property

    ''' <summary>
    ''' Should be set before RunTableStructureAlways runs, because the old-version test there reads
    ''' OldVer1.
    ''' </summary>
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

    Public WriteOnly Property DateFormat() As String
        Set(ByVal Value As String)
            DateFormat1 = Value
        End Set
    End Property

    Public WriteOnly Property SPF() As Boolean
        Set(ByVal Value As Boolean)
            m_bSPF = Value
        End Set
    End Property

    ''' <summary>
    ''' Stores the helper references needed by RunTableStructureSQLAP, including g_DataFunctionsDB.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL, ByVal g_DatafunctionsDB1 As quanoNex.DataFunctionsDB, ByVal g_Datafunctions1 As quanoNex.DataFunctions)
        Try
            g_nDatabaseType = nDatabaseType
            BLLDF = blldf1
            g_DataFunctionsDB = g_DatafunctionsDB1
            g_DataFunctions = g_Datafunctions1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes the connection settings straight through to the shared helper, so BLLDF must already
    ''' be assigned by a constructor or this call throws a NullReferenceException.
    ''' </summary>
    Public Sub InitDB(ByVal nWhat As Short, ByVal Factory As Integer, ByVal g_sServer As String, ByVal g_sCatalog As String, ByVal g_sLoginName As String, ByVal g_sPassword As String, ByVal g_bWindowsAuthentication As Boolean)
        BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
    End Sub

    ''' <summary>
    ''' The property has no declared type, so it accepts Object, and CStr converts whatever is
    ''' passed into the stored string.
    ''' </summary>
    Public WriteOnly Property CompanyCurrency()
        Set(ByVal Value)
            CompanyCurrency1 = CStr(Value)
        End Set
    End Property

    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' CInt converts the untyped value, rounding fractions to the nearest even integer and throwing
    ''' an InvalidCastException for text that is not numeric; because the setter has no Try, that
    ''' exception reaches the caller.
    ''' </summary>
    Public WriteOnly Property CompanyFormat()
        Set(ByVal Value)
            CompanyFormat1 = CInt(Value)
        End Set
    End Property

    Public WriteOnly Property DecimalDigits()
        Set(ByVal Value)
            DecimalDigits1 = CInt(Value)
        End Set
    End Property



    'DB HANDLING STRUCTURE changes
    Public Sub RunTableStructureAlways()
        ' All calls share one Try, so an exception in an earlier check skips every later one, and
        ' the empty Catch keeps the failure from reaching the caller.
        Try
            Dim bDoIt As Boolean = Check8()
            ' Check7 runs only for old versions below 3: with OldVer1 "0002.0015", Left gives
            ' "0002", Val gives 2 and the check runs, while "0003.0001" gives 3 and it is skipped.
            If Val(Left(OldVer1, 4)) < 3 Then
                bDoIt = Check7()
            End If
            bDoIt = Check10()
            bDoIt = Check16()
            bDoIt = Check33()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Translates a numeric position into the name of a structure routine, with the positions 0 to
    ''' 81 each mapped to exactly one name.
    ''' </summary>
    Public Function GetStructureName(ByVal nIndex As Short) As String
        Dim sName As String = ""

        Try
            ' The mapping is not in numeric name order: for example, 5 gives AutoCorrectPayVATA,
            ' 22 gives Check29 before 23 gives Check28, and Check7, Check10, Check16 and Check33
            ' appear only at 40 to 43.
            Select Case nIndex
                Case 0
                    sName = "Check9"
                Case 1
                    sName = "Check11"
                Case 2
                    sName = "Check12"
                Case 3
                    sName = "Check13"
                Case 4
                    sName = "Check14"

                Case 5
                    sName = "AutoCorrectPayVATA"
                Case 6
                    sName = "Check24"
                Case 7
                    sName = "Check26"


                Case 8
                    sName = "Check1"
                Case 9
                    sName = "Check2"
                Case 10
                    sName = "Check3"
                Case 11
                    sName = "Check4"
                Case 12
                    sName = "Check5"
                Case 13
                    sName = "Check6"
                Case 14
                    sName = "Check8"

                Case 15
                    sName = "Check19"
                Case 16
                    sName = "Check20"
                Case 17
                    sName = "Check21"
                Case 18
                    sName = "Check22"
                Case 19
                    sName = "Check23"
                Case 20
                    sName = "Check25"
                Case 21
                    sName = "Check27"
                Case 22
                    sName = "Check29"
                Case 23
                    sName = "Check28"
                Case 24
                    sName = "Check30"
                Case 25
                    sName = "Check31"
                Case 26
                    sName = "Check32"
                Case 27
                    sName = "Check34"
                Case 28
                    sName = "Check35"
                Case 29
                    sName = "Check36"
                Case 30
                    sName = "Check37"
                Case 31
                    sName = "Check38"
                Case 32
                    sName = "Check39"
                Case 33
                    sName = "Check40"
                Case 34
                    sName = "Check41"
                Case 35
                    sName = "Check42"
                Case 36
                    sName = "Check43"
                Case 37
                    sName = "Check44"
                Case 38
                    sName = "Check45"
                Case 39
                    sName = "Check46"

                Case 40
                    sName = "Check7"
                Case 41
                    sName = "Check10"
                Case 42
                    sName = "Check16"
                Case 43
                    sName = "Check33"
                Case 44
                    sName = "Check47"
                Case 45
                    sName = "Check48"
                Case 46
                    sName = "Check49"
                Case 47
                    sName = "Check50"
                Case 48
                    sName = "Check51"
                Case 49
                    sName = "Check52"
                Case 50
                    sName = "Check53"
                Case 51
                    sName = "Check54"
                Case 52
                    sName = "Check55"
                Case 53
                    sName = "Check56"
                Case 54
                    sName = "Check57"
                Case 55
                    sName = "Check58"
                Case 56
                    sName = "Check59"
                Case 57
                    sName = "Check60"
                Case 58
                    sName = "Check61"
                Case 59
                    sName = "Check62"
                Case 60
                    sName = "Check63"
                Case 61
                    sName = "Check64"
                Case 62
                    sName = "Check65"
                Case 63
                    sName = "Check66"
                Case 64
                    sName = "Check67"
                Case 65
                    sName = "Check68"
                Case 66
                    sName = "Check69"
                Case 67
                    sName = "Check70"
                Case 68
                    sName = "Check71"
                Case 69
                    sName = "Check72"
                Case 70
                    sName = "Check73"
                Case 71
                    sName = "Check74"
                Case 72
                    sName = "Check75"
                Case 73
                    sName = "Check76"
                Case 74
                    sName = "Check77"
                Case 75
                    sName = "Check78"
                Case 76
                    sName = "Check79"
                Case 77
                    sName = "Check80"
                Case 78
                    sName = "Check81"
                Case 79
                    sName = "Check82"
                Case 80
                    sName = "Check83" 'TFS 60526
                Case 81
                    sName = "Check84" 'TFS 62498

            End Select
        Catch ex As Exception
        End Try
        ' An index outside 0 to 81 matches no Case, so sName keeps its initial empty value.
        Return sName
    End Function
    ''' <summary>
    ''' Needs the four-argument constructor, because it reads g_DataFunctionsDB. With the
    ''' two-argument constructor that field is Nothing, and the resulting exception is caught
    ''' and reported with an error message, and the version is not saved.
    ''' </summary>
    Public Sub RunTableStructureSQLAP()
        '------------------------------------------------------------------------------------
        Dim bResult, bDoIt As Boolean
        Dim szVer As String = ""
        Dim sCurVer As String = ""
        Dim sMsg As String
        Try
            ' Builds the version as Major.Minor.Revision, leaving out the Build number, with each
            ' part zero-padded to four digits so that plain string comparison orders versions
            ' numerically; for example, 3.11.50 becomes "0003.0011.0050".
            szVer = Format(Reflection.Assembly.GetEntryAssembly.GetName.Version.Major, "0000") & "." & Format(Reflection.Assembly.GetEntryAssembly.GetName.Version.Minor, "0000") & "." & Format(Reflection.Assembly.GetEntryAssembly.GetName.Version.Revision, "0000")
            ' Reads the version recorded by the last successful upgrade from the FAP6 setting.
            sCurVer = g_DataFunctionsDB.GetCTF("FAP6", "")
            bDoIt = True
            ' This is an ordinal string comparison, which is valid only because both sides use the
            ' same zero-padded layout: "0003.0011.0050" < "0003.0020.0089" is True, so the checks
            ' run.
            If sCurVer < szVer Then
                ' VB's And does not short-circuit, so every CheckSQL routine still runs after an
                ' earlier one returns False, and bDoIt ends True only if all ten returned True.
                bDoIt = bDoIt And CheckSQL1() 'TFS 6413
                bDoIt = bDoIt And CheckSQL2() 'TFS 6688 (29)
                bDoIt = bDoIt And CheckSQL3() 'TFS 8623 (30)
                bDoIt = bDoIt And CheckSQL4() 'TFS 8720 (31)
                bDoIt = bDoIt And CheckSQL5() 'TFS 9151 

                bDoIt = bDoIt And CheckSQL6() 'TFS 10865 (34) 3.11.50
                bDoIt = bDoIt And CheckSQL7() 'TFS 11542 (34) 3.11.50
                bDoIt = bDoIt And CheckSQL8() 'TFS 11542 (34) 3.11.50

                bDoIt = bDoIt And CheckSQL9()  'TFS 37379 3.20.89

                bDoIt = bDoIt And CheckSQL10() 'TFS 2015 1.6.09.2016 (40)
            End If

            ' On failure the version is not saved, so the next run sees the older stored version
            ' and repeats all ten checks.
            If Not bDoIt Then
                sMsg = "There was an error encountered while changing the database structure.  The application might not behave correctly if you go on in using it."
                Beep()
                MsgBox(sMsg, MsgBoxStyle.Critical)
            Else
                ' When the stored version was already current, the checks are skipped, bDoIt stays
                ' True, and the same version is written again.
                bResult = g_DataFunctionsDB.SaveCTF("FAP6", szVer)
            End If
        Catch ex As Exception
            sMsg = "There was an error encountered while changing the database structure.  The application might not behave correctly if you go on in using it." & vbCrLf & ex.Message
            Beep()
            MsgBox(sMsg, MsgBoxStyle.Critical)
        Finally
            ' Sits in Finally so the connection is closed whether the checks succeed, return False
            ' or throw.
            CloseConnection()
        End Try
    End Sub
    ''' <summary>
    ''' Adds the BIT column Kreslipinfo to ReservedInvoice when the size lookup signals an error; if
    ''' the table does not exist, bRebuildIndex keeps its default False and nothing is changed.
    ''' </summary>
    Private Function CheckSQL10() As Boolean
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "ReservedInvoice"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "40"
            'Check size first
            If BLLDF.TableExists(1, "ReservedInvoice") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "ReservedInvoice", "Kreslipinfo")
                ' A non-zero Err.Number after the lookup is the only trigger for the ALTER; an
                ' exception thrown out of CheckFieldSize instead goes to the Catch, and the
                ' function returns False.
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "Kreslipinfo"
                ' In SQL Server, adding a NOT NULL column with DEFAULT 0 fills existing rows with
                ' 0, so the statement works on a table that already holds data.
                sSQL = "ALTER TABLE [ReservedInvoice] ADD Kreslipinfo [BIT] NOT NULL DEFAULT 0;"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            ' This assignment is reached only when no exception occurred; otherwise the function
            ' returns the Boolean default, False, to RunTableStructureSQLAP.
            CheckSQL10 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Follows the same lookup-then-add pattern as CheckSQL10, adding Krevoucher1 to
    ''' ReservedInvoice as a nullable VARCHAR(50).
    ''' </summary>
    Private Function CheckSQL9() As Boolean
        '33
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "ReservedInvoice"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "40"
            'Check size first
            If BLLDF.TableExists(1, "ReservedInvoice") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "ReservedInvoice", "Krevoucher1")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "Krevoucher1"
                sSQL = "ALTER TABLE [ReservedInvoice] ADD Krevoucher1 VARCHAR(50) NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            CheckSQL9 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Widens Description in Supplier Pay Centers to VARCHAR(50) by copying it aside, recreating
    ''' the column and rebuilding the two indexes that use it.
    ''' </summary>
    Private Function CheckSQL8() As Boolean
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim nB As Integer
            Dim sSize As String
            Dim sTable As String = "Supplier Pay Centers"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "44"
            'Check size first
            If BLLDF.TableExists(1, "Supplier Pay Centers") Then
                Err.Number = 0
                nB = BLLDF.CheckFieldSize(1, "Supplier Pay Centers", "Description")
                ' Here the decision uses the returned size, not Err: a Description of size 44
                ' gives 44 < 50 and the rebuild runs, while a size of 50 or more leaves the table
                ' alone.
                bRebuildIndex = (nB < 50)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                ' The eight steps must run in this order: copy to Dummy, drop the indexes, drop
                ' and re-add Description, copy back, drop Dummy, and recreate the indexes. An
                ' exception at any step jumps to the Catch, the remaining steps do not run, and
                ' the function returns False.
                For nA = 1 To 8
                    Select Case nA
                        Case 1
                            sWhat = "Adding field"
                            sField = "Dummy"
                            sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD Dummy VARCHAR(50) "
                        Case 2
                            sWhat = "Updating field"
                            sSQL = "UPDATE [Supplier Pay Centers] SET [Supplier Pay Centers].[Dummy] = [Supplier Pay Centers].[Description];"
                        Case 3
                            ' Both indexes include Description, so they are dropped before the
                            ' column itself is dropped; this case runs the first DROP directly and
                            ' leaves the second to the shared ExecuteSQL below.
                            sSQL = "DROP INDEX dbo.[Supplier Pay Centers].SupplierTypeKey;"
                            BLLDF.ExecuteSQL(1, sSQL)
                            sSQL = "DROP INDEX dbo.[Supplier Pay Centers].SupplierKey;"
                        Case 4
                            sWhat = "Deleting Field"
                            sField = "Description"
                            ' Values survive this drop only because step 2 has already copied them
                            ' into Dummy, which is VARCHAR(50) and so holds them without
                            ' truncation.
                            sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] DROP COLUMN Description;"
                        Case 5
                            sWhat = "Adding Field"
                            ' The recreated column has no NOT NULL clause, so it takes the
                            ' server's default nullability.
                            sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] ADD Description VARCHAR(50);"
                        Case 6
                            sWhat = "Updating Field"
                            sSQL = "UPDATE [Supplier Pay Centers] SET [Supplier Pay Centers].[Description] = [Supplier Pay Centers].[Dummy];"
                        Case 7
                            sWhat = "Deleting Field"
                            sField = "Dummy"
                            sSQL = "ALTER TABLE dbo.[Supplier Pay Centers] DROP COLUMN Dummy;"
                        Case 8
                            sField = "SupplierTypeKey"
                            ' As in step 3, the first CREATE INDEX runs here, and the SupplierKey
                            ' statement left in sSQL runs through the common call after the
                            ' Select.
                            sSQL = "CREATE INDEX SupplierTypeKey ON [Supplier Pay Centers] ([Supplier],[Type],[Description]);"
                            BLLDF.ExecuteSQL(1, sSQL)
                            sField = "SupplierKey"
                            sSQL = "CREATE INDEX SupplierKey ON [Supplier Pay Centers] ([Supplier],[Description]);"
                        Case Else
                            sSQL = ""
                            Exit For
                    End Select
                    ' Each case leaves its last statement in sSQL, and this single call runs it.
                    If Len(sSQL) > 0 Then BLLDF.ExecuteSQL(1, sSQL)
                Next nA
            End If
            CheckSQL8 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds RefNrDisplay to MLK005 Info as VARCHAR(255) NULL when the lookup on that column sets
    ''' Err.
    ''' </summary>
    Private Function CheckSQL7() As Boolean
        '33
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "MLK005 Info"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "40"
            'Check size first
            If BLLDF.TableExists(1, "MLK005 Info") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "MLK005 Info", "RefNrDisplay")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "RefNrDisplay"
                sSQL = "ALTER TABLE [MLK005 Info] ADD RefNrDisplay VARCHAR(255) NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            CheckSQL7 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds Details to MLK005 Info as VARCHAR(255) NULL, using the same Err-based test as the other
    ''' add routines.
    ''' </summary>
    Private Function CheckSQL6() As Boolean
        '33
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "MLK005 Info"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "40"
            'Check size first
            If BLLDF.TableExists(1, "MLK005 Info") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "MLK005 Info", "Details")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "Details"
                sSQL = "ALTER TABLE [MLK005 Info] ADD Details VARCHAR(255) NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            CheckSQL6 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the one-character nullable CType column to Supplier Pay Centers when looking up its
    ''' size leaves an error.
    ''' </summary>
    Private Function CheckSQL5() As Boolean
        '33
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "Supplier Pay Centers"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "38"
            'Check size first
            If BLLDF.TableExists(1, "Supplier Pay Centers") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "Supplier Pay Centers", "CType")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "CType"
                sSQL = "ALTER TABLE [Supplier Pay Centers] ADD CType VARCHAR(1) NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            CheckSQL5 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds Krediscduedate to MLK005 as a nullable datetime when the size lookup on that column
    ''' leaves Err set.
    ''' </summary>
    Private Function CheckSQL4() As Boolean '31
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "MLK005"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "4"
            'Check size first
            If BLLDF.TableExists(1, "MLK005") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "MLK005", "Krediscduedate")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "Krediscduedate"
                sSQL = "ALTER TABLE [MLK005] ADD Krediscduedate datetime NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            CheckSQL4 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds BIC to Supplier Pay Centers as VARCHAR(42) NULL when the column lookup leaves an error,
    ''' and returns False only if an exception escapes.
    ''' </summary>
    Private Function CheckSQL3() As Boolean '30
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "Supplier Pay Centers"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "3"
            'Check size first
            If BLLDF.TableExists(1, "Supplier Pay Centers") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "Supplier Pay Centers", "BIC")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "BIC"
                sSQL = "ALTER TABLE [Supplier Pay Centers] ADD BIC VARCHAR(42) NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If
            CheckSQL3 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Adds the nullable INT column Charges to Supplier Pay Centers when the size check on Charges
    ''' leaves Err non-zero.
    ''' </summary>
    Private Function CheckSQL2() As Boolean '29
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "Supplier Pay Centers"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "39"
            'Check size first
            If BLLDF.TableExists(1, "Supplier Pay Centers") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "Supplier Pay Centers", "Charges")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "Charges"
                sSQL = "ALTER TABLE [Supplier Pay Centers] ADD Charges INT NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            CheckSQL2 = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Runs first in RunTableStructureSQLAP and adds IBAN to Supplier Pay Centers as VARCHAR(42)
    ''' NULL under the same Err-based test.
    ''' </summary>
    Private Function CheckSQL1() As Boolean
        Try
            Dim bRebuildIndex As Boolean
            Dim nA As Integer
            Dim sSize As String
            Dim sTable As String = "Supplier Pay Centers"
            Dim sWhat As String
            Dim sField As String
            Dim sSQL As String
            sSize = "38"
            'Check size first
            If BLLDF.TableExists(1, "Supplier Pay Centers") Then
                Err.Number = 0
                nA = BLLDF.CheckFieldSize(1, "Supplier Pay Centers", "IBAN")
                bRebuildIndex = (Err.Number <> 0)
            End If
            Err.Number = 0
            sWhat = "Adding Field"
            If bRebuildIndex Then
                sField = "IBAN"
                sSQL = "ALTER TABLE [Supplier Pay Centers] ADD IBAN VARCHAR(42) NULL"
                BLLDF.ExecuteSQL(1, sSQL)
            End If

            CheckSQL1 = True
        Catch ex As Exception
        End Try
    End Function


End Class
