' Prepares table definitions for a company database and creates those tables through a
' database-function object given to the constructor. A caller can turn a numeric (database, table)
' pair into a table name with GetTableNames and pass that name to CreateCompanyTable.
' CreateCompanyTable makes the preparation call for that table, which fills a private TableType
' field, and then hands the field to BLLDF.CreateTable. CreateTempTable works the same way for
' working tables: it takes a template key plus a new table name, and several keys share one field.
' Chart Categories gets four seed rows right after it is created. All three public methods catch
' every exception and report failure as an empty string or False.
Option Strict Off
Option Explicit On

Imports melraNo.innGlobal
Imports melraNo.innStructure
Imports melraNo.innFiles


Partial Public Class ctGL
    ''' <summary>
    ''' Set only by the constructor. Every CreateTable and AddData call in this class goes through
    ''' it, so if it is Nothing each create call throws inside its Try, and the public method
    ''' returns False or the seeding stops.
    ''' </summary>
    Dim BLLDF As vallaTro.DatabaseFunctionBL


    ''' <summary>
    ''' Row buffer shared at class level. On every loop pass ADDCategories overwrites it with the
    ''' builder's output just before passing it to AddData, so after a call it holds the last row
    ''' attempted.
    ''' </summary>
    Dim arrField() As utField
    ''' <summary>
    ''' Carries g_sDateFormat. ADDCategories reloads it from iniVars at the start of each call, so a
    ''' changed setting is used the next time rows are seeded.
    ''' </summary>
    Dim globalvars As New ixleNia.innFormats
    Dim iniVars As New fenmeTia.InitVars
    ''' <summary>
    ''' Database type stored by the constructor and passed to every CreateutField that ADDCategories
    ''' builds.
    ''' </summary>
    Private g_nDatabaseType As Short

    ''' <summary>
    ''' Each TableType field holds the definition of one table. The matching case in
    ''' CreateCompanyTable or CreateTempTable makes its preparation call before passing the field to
    ''' BLLDF.CreateTable. Because the fields live as long as the object, every case prepares again
    ''' before creating.
    ''' </summary>
    Private MLCTF As TableType
    Private MLG000 As TableType
    Private MLG001 As TableType
    Private MLG002 As TableType
    Private MLG003 As TableType
    Private MLG004 As TableType
    ''' <summary>
    ''' Serves both the "MLG005" and "MLG005T" keys of CreateCompanyTable; the two keys differ only
    ''' in the Boolean given to CompanyMLG005.
    ''' </summary>
    Private MLG005 As TableType
    Private MLG010 As TableType

    Private StandardText As TableType
    Private Temp As TableType
    Private Reports As TableType
    Private FilterDef As TableType
    Private SortDef As TableType

    Private BookingGroups As TableType
    Private MLF010 As TableType
    Private Budget As TableType
    Private MLB002 As TableType
    Private MLB003 As TableType
    Private ChartCategories As TableType
    Private ChartofAccounts As TableType
    Private VAT_ID_swiss As TableType

    Private ReportNames As TableType

    Private CostSharing As TableType

    Private RecurBooking As TableType
    Private RecurBookStanding As TableType
    Private RecurForBooking As TableType
    Private BookingTemplates As TableType
    Private Defaults As TableType

    ''' <summary>
    ''' Shared by the CreateTempTable keys "Chart of Accounts_1", "_2" and "_3", which all prepare
    ''' it with CreateChartofAccounts1.
    ''' </summary>
    Private ChartofAccounts1 As TableType

    ''' <summary>
    ''' Shared by all fourteen tblTemp keys of CreateTempTable. Each call prepares it again with its
    ''' own sNewTable, so only the latest preparation is kept.
    ''' </summary>
    Private tblTemp As TableType

    Private TempBudget1 As TableType

    ''' <summary>
    ''' Shared by the CreateTempTable keys "SingleBooking" and "RecurSingle".
    ''' </summary>
    Private SingleBooking As TableType
    ''' <summary>
    ''' Unlike SingleBooking, this one is created through CreateCompanyTable under the key
    ''' "BookingTempSingle".
    ''' </summary>
    Private BookingTempSingle As TableType

    Private MLGAccountsF As melraNo.innGlobal.TableType
    Private MLGCodesF As melraNo.innGlobal.TableType
    Private MLGTree As melraNo.innGlobal.TableType
    Private MLGAccounts As melraNo.innGlobal.TableType
    Private MLGTempVAT3 As melraNo.innGlobal.TableType 'VAT3
    Private MLGVAT_Statement_swiss As melraNo.innGlobal.TableType 'VAT3
    Private MLGCodes As melraNo.innGlobal.TableType
    Private MLGMatrix As melraNo.innGlobal.TableType 'matrixtabelle1 
    Private MLGMatrixCO As melraNo.innGlobal.TableType 'matrixtabele2 
    Private MLGMatrixCO1 As melraNo.innGlobal.TableType 'matrixtabele2 
    Private MLGMatrixUL As melraNo.innGlobal.TableType 'matrixtabelle3 
    Private MLGMatrixUL1 As melraNo.innGlobal.TableType 'matrixtabelle3 
    Private MLGMatrixTOC As melraNo.innGlobal.TableType 'matrixtabelle4 
    Private MLGMatrixSub As melraNo.innGlobal.TableType 'matrixtabelle5 
    Private MLGMatrixCalc As melraNo.innGlobal.TableType 'matrixtabelle6 
    Private MLGMatrixCalc1 As melraNo.innGlobal.TableType 'matrixtabelle6 
    Private MLGMatrixErtrag As melraNo.innGlobal.TableType 'matrixtabelle7 - Gewinn- Verlustrechnung
    Private MLGMatrixPreCC As melraNo.innGlobal.TableType 'matrixtabelle8 - Berichte Vorverdichtung
    Private MLGMatrix1 As melraNo.innGlobal.TableType 'matrixtabelle
    Private MLGMatrix2 As melraNo.innGlobal.TableType 'matrixtabelle
    Private MLGMatrixDetails As melraNo.innGlobal.TableType
    '''''''''''''''''''''''''''''''''''''''''''' 20031014
    Private MLGATCtype As melraNo.innGlobal.TableType
    Private MLGATCe As melraNo.innGlobal.TableType
    Private MLGATC As melraNo.innGlobal.TableType
    '''''''''''''''''''''''''''''''''''''''''''' 20031024
    Private MLGCostLinking As melraNo.innGlobal.TableType
    '''''''''''''''''''''''''''''''''''''''''''' 20040109
    Private MLGCostAcct As melraNo.innGlobal.TableType

    Private MLGOPList As melraNo.innGlobal.TableType
    Private MLGEvalKSTKT As melraNo.innGlobal.TableType

    ''' <summary>
    ''' These numbers match the ADO DataTypeEnum values of the same names, for example 130 for
    ''' adWChar and 203 for adLongVarWChar.
    ''' </summary>
    Private Const adWChar As Integer = 130
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3
    Private Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' Only stores its arguments; nothing is checked or opened here. A wrong type or a Nothing
    ''' blldf1 shows up only when a table is created or seeded.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As vallaTro.DatabaseFunctionBL)
        'Constructor
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub
    ''' <summary>
    ''' Maps a database selector and a table id to the table name the other methods expect. The
    ''' result is an empty string when either value has no case, or when an exception is swallowed.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Short, ByVal nWhatTable As Short) As String
        Dim sContent As String = ""
        Try
            ' The outer Select picks the database and the inner Select picks the table, so the
            ' same table id can mean different names in each branch.
            Select Case nWhatMDB
                ' Apart from "MLF010", no name returned by this branch matches a case in
                ' CreateCompanyTable, so most of these names only serve lookups.
                Case inntDBMivelor
                    Select Case nWhatTable

                        Case inntCDB_CTF
                            sContent = "CTF"
                        Case inntCDB_MLB001
                            sContent = "MLB001"
                        Case inntCDB_Formats
                            sContent = "Currency Formats"
                        Case inntCDB_MLF010
                            sContent = "MLF010"
                        Case inntCDB_Currencies
                            sContent = "Currencies"
                        Case inntCDB_User
                            sContent = "UserInfo"
                    End Select
                ' The names in this branch match the keys of CreateCompanyTable exactly, spaces
                ' included, so the result can be passed straight to it.
                Case inntDBCompany

                    Select Case nWhatTable
                        Case CDB_MLCTF
                            sContent = "MLCTF"
                        Case CDB_MLG000
                            sContent = "MLG000"
                        Case CDB_MLG001
                            sContent = "MLG001"
                        Case CDB_MLG002
                            sContent = "MLG002"
                        Case CDB_MLG003
                            sContent = "MLG003"
                        Case CDB_MLG004
                            sContent = "MLG004"
                        Case CDB_MLG005
                            sContent = "MLG005"
                        ' "MLG005T" has no TableType field of its own. CreateCompanyTable builds
                        ' it from the MLG005 field with the True variant.
                        Case CDB_MLG005T
                            sContent = "MLG005T"
                        Case CDB_MLG010
                            sContent = "MLG010"

                        Case CDB_StandardText
                            sContent = "StandardText"
                        Case CDB_Temp
                            sContent = "Temp"
                        Case CDB_Reports
                            sContent = "Reports"
                        Case CDB_FilterDef
                            sContent = "FilterDef"
                        Case CDB_SortDef
                            sContent = "SortDef"
                        Case CDB_BookingGroups
                            sContent = "BookingGroups"
                        Case CDB_MLF010
                            sContent = "MLF010"
                        Case CDB_Budget
                            sContent = "Budget"
                        Case CDB_MLB002
                            sContent = "MLB002"
                        Case CDB_MLB003
                            sContent = "MLB003"
                        Case CDB_ChartCategories
                            ' Spaces matter here. CreateCompanyTable only recognises "Chart
                            ' Categories" in exactly this form, and only that key triggers the
                            ' four seed rows.
                            sContent = "Chart Categories"
                        Case CDB_ChartofAccounts
                            sContent = "Chart of Accounts"
                        Case CDB_VAT_ID_swiss
                            sContent = "VAT_ID_swiss"
                        Case CDB_ReportNames
                            sContent = "Report Names"
                        Case CDB_CostSharing
                            sContent = "CostSharing"
                        Case CDB_RecurBooking
                            sContent = "RecurBooking"
                        Case CDB_RecurBookStanding
                            sContent = "RecurBookStanding"
                        Case CDB_RecurForBooking
                            sContent = "RecurForBooking"
                        Case CDB_BookingTemplates
                            sContent = "BookingTemplates"
                        Case CDB_BookingTempSingle
                            sContent = "BookingTempSingle"
                        Case CDB_MLGAccountsF
                            sContent = "MLGAccountsF"
                        Case CDB_MLGCodesF
                            sContent = "MLGCodesF"
                        Case CDB_MLGATCtype
                            sContent = "MLGATCtype"
                        Case CDB_MLGATCe
                            sContent = "MLGATCe"
                        Case CDB_MLGATC
                            sContent = "MLGATC"
                        Case CDB_MLGCostLinking
                            sContent = "MLGCostLinking"
                    End Select
            End Select
        Catch ex As Exception

        End Try
        ' With no match this returns the initial "", which CreateCompanyTable treats as an unknown
        ' key and answers with False.
        Return sContent
    End Function

    ''' <summary>
    ''' Returns the result of BLLDF.CreateTable for the chosen table. It returns False for a key
    ''' with no case, because the function value is never assigned, and also when an exception is
    ''' caught before the assignment.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean
        Try
            ' Keys are compared as whole strings, so "Chart of Accounts" and "Chart of Accounts_1"
            ' are different tables; the second is handled only by CreateTempTable.
            Select Case sTable

                Case "MLCTF"
                    CompanyMLCTF()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLCTF)
                Case "MLG000"
                    CompanyMLG000()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG000)
                Case "MLG001"
                    CompanyMLG001()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG001)
                Case "MLG002"
                    CompanyMLG002()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG002)
                Case "MLG003"
                    CompanyMLG003()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG003)
                Case "MLG004"
                    CompanyMLG004()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG004)
                Case "MLG005"
                    ' The False argument prepares the plain variant in MLG005. The next case
                    ' passes True into the same field, so the two keys cannot be prepared at once.
                    CompanyMLG005(False)
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG005)
                Case "MLG005T"
                    CompanyMLG005(True)
                    ' The same MLG005 field is passed as in the case above; only the True flag
                    ' given to CompanyMLG005 makes this table different.
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG005)
                Case "MLG010"
                    CompanyMLG010()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLG010)

                Case "StandardText"
                    MakeStandardText()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, StandardText)
                Case "Temp"
                    MakeTemp()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, Temp)
                Case "Reports"
                    MakeReports()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, Reports)
                Case "FilterDef"
                    MakeFilterDef()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, FilterDef)
                Case "SortDef"
                    MakeSortDef()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, SortDef)
                Case "BookingGroups"
                    MakeBookingGroups()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, BookingGroups)
                Case "MLF010"
                    MakeMLF010()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLF010)
                Case "Budget"
                    MakeBudget()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, Budget)
                Case "MLB002"
                    MakeMLB002()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLB002)
                Case "MLB003"
                    MakeMLB003()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLB003)
                Case "Chart Categories" 'Add Four Enries in Table Chart Categories
                    MakeChartCategories()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, ChartCategories)
                    ' Rows are added only after a successful create, so a failed create never
                    ' leaves stray rows behind. If seeding fails, its own Try swallows the error
                    ' and this function still returns True.
                    If CreateCompanyTable = True Then
                        Call ADDCategories()
                    End If
                Case "Chart of Accounts"
                    MakeChartofAccounts()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, ChartofAccounts)
                Case "VAT_ID_swiss"
                    MakeVAT_ID_swiss()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, VAT_ID_swiss)
                Case "Report Names"
                    MakeReportNames()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, ReportNames)
                Case "CostSharing"
                    MakeCostSharing()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, CostSharing)
                Case "RecurBooking"
                    MakeRecurBooking()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, RecurBooking)
                Case "RecurBookStanding"
                    MakeRecurBookStanding()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, RecurBookStanding)
                Case "RecurForBooking"
                    MakeRecurForBooking()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, RecurForBooking)
                Case "BookingTemplates"
                    MakeBookingTemplates()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, BookingTemplates)
                Case "BookingTempSingle"
                    MakeBookingTempSingle()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, BookingTempSingle)
                Case "MLGAccountsF"
                    MakeMLGAccountsF()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLGAccountsF)
                Case "MLGCodesF"
                    MakeMLGCodesF()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLGCodesF)
                Case "MLGATCtype"
                    '''''''''''''''''''''''''''''''''''''''''''' 20031014
                    CompanyMLGATCtype()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLGATCtype)
                Case "MLGATCe"
                    '''''''''''''''''''''''''''''''''''''''''''' 20031014
                    CompanyMLGATCe()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLGATCe)
                Case "MLGATC"
                    '''''''''''''''''''''''''''''''''''''''''''' 20031014
                    ' Aufgrund der Spaltenanzahl kann die Tabelle nicht gleichzeitig aufgebaut werden.
                    ' Erst wenn Assistentin die Einzeldateien "MLGATCtype", "MLGATCe", "MLG004" aufgeben lässt,
                    ' sind alle notwendigen Dateien verfügbar.
                    CompanyMLG004()
                    ' CompanyMLG004 runs first in this same case, and MLGATC is prepared only
                    ' after it. Only the MLGATC field goes to CreateTable here; the MLG004 table
                    ' itself is not created by this case.
                    CompanyMLGATC()
                    ' The result reflects only the MLGATC creation, not the two preparation calls
                    ' before it.
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLGATC)
                Case "MLGCostLinking"
                    MakeMLGCostLinking()
                    CreateCompanyTable = BLLDF.CreateTable(inntDBCompany, MLGCostLinking)
            End Select
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Inserts four rows numbered 1 to 4 into "Chart Categories". Each row is built with a fresh
    ''' CreateutField and passed to BLLDF.AddData.
    ''' </summary>
    Private Sub ADDCategories()
        Dim i As Short
        Dim fieldBuilder As quanoNex.CreateutField
        ' The format is read once per call, before the loop, and every builder in the loop gets
        ' the same value.
        globalvars.g_sDateFormat = iniVars.GetDateFormat
        Try
            ' The whole loop sits inside one Try. If the third insert throws, rows 1 and 2 stay in
            ' the table, row 4 is never tried, and the caller is not told.
            For i = 1 To 4
                ' A new builder on every pass means no field values from the previous row carry
                ' over into this one.
                fieldBuilder = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                fieldBuilder.SetSQLFields("Nr", CStr(i), 0)
                ' Format(i) with no pattern gives the plain number, so for i = 3 the row gets Nr
                ' "3" and Code "Cat 3".
                fieldBuilder.SetSQLFields("Code", "Cat " & Format(i), 1)
                ' ToShortDateString drops the time, and CStr(CDate(...)) turns it back into a date
                ' string. The stored value is today's date with no time part, written in the
                ' current culture's short form.
                fieldBuilder.SetSQLFields("Date Entered", CStr(CDate(Now.ToShortDateString)), 2)
                ' Every seed row gets the same fixed entered-by value, whatever user is running
                ' the code.
                fieldBuilder.SetSQLFields("Entered By", "NTGL", 1)

                ' arrField now holds the four fields set above in the order they were added, and
                ' AddData receives exactly that array.
                arrField = fieldBuilder.GetSQLFields
                ' Nothing checks the return value of AddData, so a rejected row does not stop the
                ' loop. Only an exception ends it.
                BLLDF.AddData(inntDBCompany, arrField, "Chart Categories")

            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Creates a working table. sTable chooses which preparation method and TableType field to use,
    ''' and sNewTable is passed to that method. Returns the CreateTable result, or False for an
    ''' unknown key or a caught exception.
    ''' </summary>
    Public Function CreateTempTable(ByVal sTable As String, ByVal sNewTable As String) As Boolean
        Try
            ' Only the keys listed below are accepted; any other value, such as "tblTemp3", falls
            ' through and the function returns False.
            Select Case sTable
                ' All three numbered chart keys run the same preparation, so the suffix only
                ' chooses the case. The table produced differs only through sNewTable.
                Case "Chart of Accounts_1"
                    Call CreateChartofAccounts1(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, ChartofAccounts1)
                Case "Chart of Accounts_2"
                    Call CreateChartofAccounts1(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, ChartofAccounts1)
                Case "Chart of Accounts_3"
                    Call CreateChartofAccounts1(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, ChartofAccounts1)

                ' These fourteen tblTemp keys all use CreatetblTemp and the shared tblTemp field.
                ' Creating two of them with the same sNewTable asks CreateTable twice for the same
                ' definition.
                Case "tblTemp1"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp2"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp6"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp7"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp8"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp9"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp13"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp14"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp15"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp16"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp17"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp18"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp19"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)
                Case "tblTemp20"
                    Call CreatetblTemp(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, tblTemp)

                Case "TempBudget1"
                    Call CreateTempBudget1(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, TempBudget1)


                ' "RecurSingle" below uses the same preparation and field as "SingleBooking", so
                ' the two keys differ only through sNewTable.
                Case "SingleBooking"
                    Call CreateSingleBooking(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, SingleBooking)
                Case "RecurSingle"
                    Call CreateSingleBooking(sNewTable)

                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, SingleBooking)


                Case "MLGAccounts"
                    Call CreateMLGAccounts(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGAccounts)

                Case "MLGTempVAT3"
                    Call CreateMLGTempVAT3(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGTempVAT3)

                Case "MLGVAT_Statement_swiss"
                    Call CreateMLGVAT_Statement_swiss(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGVAT_Statement_swiss)

                Case "MLGCodes"
                    Call CreateMLGCodes(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGCodes)
                ' From here on each matrix key has its own preparation method and field. Numbered
                ' variants such as MLGMatrixCO1 and MLGMatrixCalc1 are separate definitions, not
                ' aliases.
                Case "MLGMatrix"
                    Call CreateMLGMatrix(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrix)
                Case "MLGMatrixCO"
                    Call CreateMLGMatrixCO(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixCO)
                Case "MLGMatrixCO1"
                    Call CreateMLGMatrixCO1(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixCO1)
                Case "MLGMatrixUL"
                    Call CreateMLGMatrixUL(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixUL)
                Case "MLGMatrixUL1"
                    Call CreateMLGMatrixUL1(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixUL1)
                Case "MLGMatrixTOC"
                    Call CreateMLGMatrixTOC(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixTOC)
                Case "MLGMatrixSub"
                    Call CreateMLGMatrixSub(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixSub)
                Case "MLGMatrixCalc"
                    Call CreateMLGMatrixCalc(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixCalc)
                Case "MLGMatrixCalc1"
                    Call CreateMLGMatrixCalc1(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixCalc1)
                Case "MLGMatrixErtrag"
                    Call CreateMLGMatrixErtrag(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixErtrag)
                Case "MLGMatrixPreCC"
                    Call CreateMLGMatrixPreCC(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixPreCC)
                Case "MLGMatrix1"
                    Call CreateMLGMatrix1(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrix1)
                Case "MLGMatrixDetails"
                    Call CreateMLGMatrixDetails(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrixDetails)
                Case "MLGMatrix2"
                    Call CreateMLGMatrix2(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGMatrix2)
                Case "MLGCostAcct"
                    Call CreateMLGCostAcct(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGCostAcct)
                Case "MLGOPList"
                    Call CreateMLGOPList(sNewTable)
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGOPList)
                Case "MLGEvalKSTKT"
                    Call CreateMLGEvalKSTKT(sNewTable)
                    ' This is the last key. The Catch below turns any exception from a preparation
                    ' method or from CreateTable into a plain False result.
                    CreateTempTable = BLLDF.CreateTable(inntDBCompany, MLGEvalKSTKT)
            End Select
        Catch ex As Exception

        End Try
    End Function


End Class
