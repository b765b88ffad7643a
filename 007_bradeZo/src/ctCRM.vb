' Describes CRM database table layouts and asks the business layer to create them. Each table has
' a TableType field that a private Make or Company method fills with a name, columns, text widths,
' indexes and a list of Boolean columns. CreateCompanyTable picks that method by table name, runs
' it, then passes the filled descriptor to DatabaseFunctionBL.CreateTable. GetTableNames turns a
' number pair into one of those names, so its result can be passed straight to CreateCompanyTable.
' The descriptors are shared instance state, so each Make step runs immediately before the
' CreateTable call that reads it. Errors in the lookup, dispatch and Make methods are caught and
' dropped, leaving a default or partly built result.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Win32

Imports melraNo.innGlobal
Imports vallaTro

Partial Public Class ctCRM

    ''' <summary>
    ''' Business-layer helper supplied by the constructor; every CreateCompanyTable branch hands its
    ''' descriptor to this object's CreateTable, so it must be set before any table is created.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL = Nothing


    ''' <summary>
    ''' One descriptor per table. Each stays empty until its builder runs, and the builder rebuilds
    ''' its arrays with ReDim (no Preserve) on every call, so building again starts from a fresh
    ''' layout instead of adding to the old one.
    ''' </summary>
    Private CRM_Activity As TableType
    Private CRM_Schedule As TableType
    Private CRM_TableA As TableType
    Private CRM_TableB As TableType
    Private CRM_TableC As TableType
    Private CRM_LinkTechPerson As TableType
    Private CRM_Recurrence As TableType
    Private TechnicalPersonS As TableType
    Private PlanSchedule As TableType
    Private CRM_TableD As TableType
    Private CRM_TableE As TableType
    Private CRM_TableF As TableType
    Private CRM_Emails As TableType
    Private CRM_EmailRelation As TableType
    Private TapiHistory As TableType
    Private MLCTF As TableType
    Private MLA001 As TableType
    Private MLA002 As TableType
    Private MLA003 As TableType
    Private MLA004 As TableType
    Private LanguageCodes As TableType
    Private Reports As TableType
    Private MLATemp As TableType
    Private FilterDef As TableType
    Private SortDef As TableType
    Private MLB002 As TableType
    Private MLB003 As TableType
    Private AddressDocuments As TableType
    Private Defaults As TableType
    Private MLA005 As TableType
    Private HeaderImpDef As TableType
    Private DetailImpDef As TableType
    Private TitleSaluLink As TableType
    Private ParentChildList As TableType
    Private ReportNames As TableType
    Private MLA006 As TableType
    Private Area As TableType
    Private DefineObjectfields As TableType
    Private DocType As TableType
    Private Campaign As TableType
    Private CampaignRelation As TableType
    Private MLA008 As TableType
    Private MLA010 As TableType

    ''' <summary>
    ''' Descriptors for the link-type table, the ten CRM_Com tables and the two configuration
    ''' tables; each of these has its own builder and its own branch in CreateCompanyTable.
    ''' </summary>
    Private CRM_LinkType As TableType
    Private CRM_Com1 As TableType
    Private CRM_Com2 As TableType
    Private CRM_Com3 As TableType
    Private CRM_Com4 As TableType
    Private CRM_Com5 As TableType
    Private CRM_Com6 As TableType
    Private CRM_Com7 As TableType
    Private CRM_Com8 As TableType
    Private CRM_Com9 As TableType
    Private CRM_Com10 As TableType
    Private MLAConfig As TableType
    Private MLAConfig1 As TableType

    Private MLA001Imp As TableType
    Private MLA001Dup As TableType
    Private MLA001Man As TableType
    Private MLA001ImpTemp As TableType
    Private MLALinkAdrTypes As TableType
    Private MLACompetition As TableType
    Private MLB006 As TableType
    Private MLASendEmail As TableType

    Private MLA009 As TableType

    Private UserLogs As TableType
    Private UserActive As TableType
    Private UserActiveCount As TableType

    Private HubspotCompanies As TableType
    Private HubspotContacts As TableType
    Private HubspotTickets As TableType
    Private MLA011 As TableType

    Private MLA012 As TableType
    Private Customer_Lic As TableType
    Private MLA014 As TableType

    Private MoreDocuments As TableType

    Private g_nDatabaseType As Short

    ''' <summary>
    ''' Column type codes with the same values as the ADO DataTypeEnum (for example 3 for a 4-byte
    ''' integer, 7 for a date, 11 for a Boolean); the Make methods write them into each field's
    ''' Type.
    ''' </summary>
    Private Const adDate As Integer = 7
    Private Const adBoolean As Integer = 11
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3
    Private Const adLongVarWChar As Integer = 203

    ''' <summary>
    ''' Only stores the database type and the business-layer helper; no descriptor is filled here,
    ''' that waits for CreateCompanyTable.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, blldf1 As DatabaseFunctionBL)
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Maps a (database, table) number pair to a table name. Only database 1 is recognised; any
    ''' other nWhatMDB, or a table number outside 1 to 56, returns the empty string. Example: (1,
    ''' 35) gives "Language Codes", space included, which is exactly the text a CreateCompanyTable
    ''' branch matches; (2, 35) gives an empty string.
    ''' </summary>
    Public Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        ' Start from the empty string so every unmatched path, including a caught exception,
        ' returns it.
        GetTableNames = ""

        Try

            ' Only database 1 has a Case; any other value matches nothing and keeps the empty
            ' result.
            Select Case nWhatMDB

                Case 1
                    Select Case nWhatTable
                        Case 1
                            GetTableNames = "CRM_Activity"
                        Case 2
                            GetTableNames = "CRM_TableA"
                        Case 3
                            GetTableNames = "PlanSchedule"
                        Case 4
                            GetTableNames = "CRM_TableB"
                        Case 5
                            GetTableNames = "CRM_TableC"
                        Case 6
                            GetTableNames = "TechnicalPersonS"
                        Case 7
                            GetTableNames = "CRM_TableD"
                        Case 8
                            GetTableNames = "CRM_TableE"
                        Case 9
                            GetTableNames = "CRM_TableF"
                        Case 10
                            GetTableNames = "CRM_Emails"
                        Case 11
                            GetTableNames = "CRM_EmailRelation"
                        Case 12
                            GetTableNames = "DocType"
                        Case 13
                            GetTableNames = "Campaign"
                        Case 14
                            GetTableNames = "CampaignRelation"
                        Case 15
                            GetTableNames = "CRM_LinkType"
                        Case 16
                            GetTableNames = "CRM_Com1"
                        Case 17
                            GetTableNames = "CRM_Com2"
                        Case 18
                            GetTableNames = "CRM_Com3"
                        Case 19
                            GetTableNames = "CRM_Com4"
                        Case 20
                            GetTableNames = "CRM_Com5"
                        Case 21
                            GetTableNames = "CRM_Com6"
                        Case 22
                            GetTableNames = "CRM_Com7"
                        Case 23
                            GetTableNames = "CRM_Com8"
                        Case 24
                            GetTableNames = "CRM_Com9"
                        Case 25
                            GetTableNames = "CRM_Com10"
                        Case 26
                            GetTableNames = "MLAConfig"
                        Case 27
                            GetTableNames = "MLAConfig1"
                        Case 28
                            GetTableNames = "MLALinkAdrTypes"
                        Case 29
                            GetTableNames = "MLACompetition"
                        Case 30
                            GetTableNames = "MLA001"
                        Case 31
                            GetTableNames = "MLA002"
                        Case 32
                            GetTableNames = "MLA003"
                        Case 33
                            GetTableNames = "MLA004"
                        Case 34
                            GetTableNames = "Area"
                        Case 35
                            ' This name contains a space and must stay identical to the Case label
                            ' in CreateCompanyTable, or that table will not be built from this
                            ' lookup.
                            GetTableNames = "Language Codes"
                        Case 36
                            GetTableNames = "MLA005"
                        Case 37
                            GetTableNames = "MLA006"
                        Case 38
                            GetTableNames = "MLB006"
                        Case 39
                            GetTableNames = "TapiHistory"
                        Case 40
                            GetTableNames = "DefineObjectfields"
                        Case 41
                            GetTableNames = "MLA008"
                        Case 42
                            GetTableNames = "MLASendEmail"
                        Case 43
                            GetTableNames = "MLA009"
                        Case 44
                            GetTableNames = "UserLogs"
                        Case 45
                            GetTableNames = "UserActive"
                        Case 46
                            GetTableNames = "UserActiveCount"
                        Case 47
                            GetTableNames = "MLA010"
                        Case 48
                            GetTableNames = "HubspotCompanies"
                        Case 49
                            GetTableNames = "HubspotContacts"
                        Case 50
                            GetTableNames = "HubspotTickets"
                        Case 51
                            GetTableNames = "MLA011"

                        Case 52
                            GetTableNames = "Customer_Lic"

                        Case 53
                            GetTableNames = "MLA012"
                        Case 54
                            GetTableNames = "MLA014"
                        Case 55
                            GetTableNames = "MoreDocuments"
                        Case 56
                            GetTableNames = "MLAFTPDocuments"
                        ' Table numbers of 0, negative or above 56 give an empty string rather
                        ' than an error.
                        Case Else
                            GetTableNames = ""
                    End Select

            End Select
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Builds the descriptor for the named table and returns the result of
    ''' DatabaseFunctionBL.CreateTable for it. A name with no matching Case never assigns the
    ''' result, so the function returns its default False; an exception is caught and the function
    ''' returns whatever was assigned before it, normally False. MLCTF and MLATemp have branches
    ''' here but no number in GetTableNames, so they are reached only by passing their names
    ''' directly.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean

        '** Create a Table ******
        Try
            ' Each branch works in two steps: fill the shared descriptor field, then pass that
            ' same field to CreateTable. Reversing them would send an empty or earlier layout.
            ' Every branch passes 1 as the first argument.
            Select Case sTable

                Case "MLA006"
                    MakeMLA006()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA006)
                Case "MLA005"
                    MakeMLA005()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA005)

                Case "Language Codes"
                    MakeLanguageCodes()
                    CreateCompanyTable = BLLDF.CreateTable(1, LanguageCodes)

                Case "Area"
                    MakeArea()
                    CreateCompanyTable = BLLDF.CreateTable(1, Area)

                Case "MLA002"
                    MakeMLA002()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA002)

                Case "MLA003"
                    MakeMLA003()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA003)

                Case "MLA004"
                    MakeMLA004()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA004)

                Case "CRM_Activity"
                    CompanyCRM_Activity()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Activity)
                Case "CRM_TableA"
                    CompanyCRM_TableA()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_TableA)

                Case "PlanSchedule"
                    CompanyPlanSchedule()
                    CreateCompanyTable = BLLDF.CreateTable(1, PlanSchedule)

                Case "CRM_TableB"
                    CompanyCRM_TableB()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_TableB)

                Case "CRM_TableC"
                    CompanyCRM_TableC()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_TableC)

                Case "TechnicalPersonS"
                    CompanyCRM_Employee()
                    CreateCompanyTable = BLLDF.CreateTable(1, TechnicalPersonS)

                Case "CRM_TableD"
                    CompanyCRM_TableD()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_TableD)

                Case "CRM_TableE"
                    CompanyCRM_TableE()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_TableE)

                Case "CRM_TableF"
                    CompanyCRM_TableF()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_TableF)

                Case "MLA001"
                    MakeMLA001()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA001)

                Case "MLCTF"
                    MakeMLCTF()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLCTF)

                Case "CRM_Emails"
                    MakeCRM_Emails()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Emails)

                Case "CRM_EmailRelation"
                    MakeCRM_EmailRelation()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_EmailRelation)

                Case "DocType"
                    MakeDocType()
                    CreateCompanyTable = BLLDF.CreateTable(1, DocType)

                Case "Campaign"
                    MakeCampaign()
                    CreateCompanyTable = BLLDF.CreateTable(1, Campaign)

                Case "CampaignRelation"
                    MakeCampaignRelation()
                    CreateCompanyTable = BLLDF.CreateTable(1, CampaignRelation)

                Case "CRM_LinkType"
                    MakeCRMLinkType()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_LinkType)

                Case "CRM_Com1"
                    MakeCRM_Com1()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com1)

                Case "CRM_Com2"
                    MakeCRM_Com2()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com2)

                Case "CRM_Com3"
                    MakeCRM_Com3()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com3)

                Case "CRM_Com4"
                    MakeCRM_Com4()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com4)

                Case "CRM_Com5"
                    MakeCRM_Com5()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com5)

                Case "CRM_Com6"
                    MakeCRM_Com6()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com6)

                Case "CRM_Com7"
                    MakeCRM_Com7()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com7)

                Case "CRM_Com8"
                    MakeCRM_Com8()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com8)

                Case "CRM_Com9"
                    MakeCRM_Com9()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com9)

                Case "CRM_Com10"
                    MakeCRM_Com10()
                    CreateCompanyTable = BLLDF.CreateTable(1, CRM_Com10)

                Case "MLAConfig"
                    MakeMLAConfig()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLAConfig)

                Case "MLAConfig1"
                    MakeMLAConfig1()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLAConfig1)

                Case "MLALinkAdrTypes"
                    MakeMLALinkAdrTypes()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLALinkAdrTypes)

                Case "MLACompetition"
                    MakeMLACompetition()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLACompetition)

                Case "MLATemp"
                    MakeMLATemp()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLATemp)

                Case "MLB006"
                    MakeMLB006()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLB006)

                Case "TapiHistory"
                    MakeTapiHistory()
                    CreateCompanyTable = BLLDF.CreateTable(1, TapiHistory)

                Case "DefineObjectfields"
                    MakeDefineObjectfields()
                    CreateCompanyTable = BLLDF.CreateTable(1, DefineObjectfields)

                Case "MLA008"
                    MakeMLA008()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA008)

                Case "MLASendEmail"
                    MakeMLASendEmail()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLASendEmail)

                Case "MLA009"
                    MakeMLA009()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA009)

                Case "UserLogs"
                    MakeUserLogs()
                    CreateCompanyTable = BLLDF.CreateTable(1, UserLogs)

                Case "UserActive"
                    MakeUserActive()
                    CreateCompanyTable = BLLDF.CreateTable(1, UserActive)

                Case "UserActiveCount"
                    MakeUserActiveCount()
                    CreateCompanyTable = BLLDF.CreateTable(1, UserActiveCount)

                Case "MLA010"
                    MakeMLA010()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA010)

                Case "HubspotCompanies"
                    MakeHubspotCompanies()
                    CreateCompanyTable = BLLDF.CreateTable(1, HubspotCompanies)

                Case "HubspotContacts"
                    MakeHubspotContacts()
                    CreateCompanyTable = BLLDF.CreateTable(1, HubspotContacts)

                Case "HubspotTickets"
                    MakeHubspotTickets()
                    CreateCompanyTable = BLLDF.CreateTable(1, HubspotTickets)

                Case "MLA011"
                    MakeMLA011()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA011)

                Case "Customer_Lic"
                    MakeCustomer_Lic()
                    CreateCompanyTable = BLLDF.CreateTable(1, Customer_Lic)

                Case "MLA012"
                    MakeMLA012()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA012)

                Case "MLA014"
                    MakeMLA014()
                    CreateCompanyTable = BLLDF.CreateTable(1, MLA014)

                Case "MoreDocuments"
                    MakeMoreDocuments()
                    CreateCompanyTable = BLLDF.CreateTable(1, MoreDocuments)

                Case "MLAFTPDocuments"

                    MakeMLAFTPDocuments()
                    CreateCompanyTable = BLLDF.CreateTable(1, MoreDocuments)

            End Select
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Describes UserLogs: a 20-character user name, a login date and a 30-character login time
    ''' kept as text. ReDim takes upper bounds, so Fields(2) gives three slots, 0 to 2, and
    ''' Indexes(0) gives one index.
    ''' </summary>
    Private Sub MakeUserLogs()
        Try
            ReDim UserLogs.Fields(2)
            ReDim UserLogs.Indexes(0)
            ' The index's own column array needs its own ReDim; without it, naming
            ' Indexes(0).Fields(0) below would throw and the Catch would leave the descriptor half
            ' built.
            ReDim UserLogs.Indexes(0).Fields(0)

            UserLogs.Name = "UserLogs"

            UserLogs.Fields(0).Name = "Username"
            ' Len is the character width of a text column; the date column at index 1 sets no Len.
            UserLogs.Fields(0).Type = adWChar
            UserLogs.Fields(0).Len = 20

            UserLogs.Fields(1).Name = "DateLogin"
            UserLogs.Fields(1).Type = adDate

            UserLogs.Fields(2).Name = "TimeLogin"
            UserLogs.Fields(2).Type = adWChar
            UserLogs.Fields(2).Len = 30

            ' A single non-primary index on Username, so rows are indexed by user without making
            ' Username the table's key.
            UserLogs.Indexes(0).Name = "UsernameKey"

            UserLogs.Indexes(0).Fields(0).Name = "Username"

            UserLogs.Indexes(0).PrimaryKey = False
            UserLogs.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same three columns and Username index as UserLogs, under its own table name; a change to one
    ''' layout is not carried over to the other.
    ''' </summary>
    Private Sub MakeUserActive()
        Try
            ReDim UserActive.Fields(2)
            ReDim UserActive.Indexes(0)
            ReDim UserActive.Indexes(0).Fields(0)

            UserActive.Name = "UserActive"

            UserActive.Fields(0).Name = "Username"
            UserActive.Fields(0).Type = adWChar
            UserActive.Fields(0).Len = 20

            UserActive.Fields(1).Name = "DateLogin"
            UserActive.Fields(1).Type = adDate

            UserActive.Fields(2).Name = "TimeLogin"
            UserActive.Fields(2).Type = adWChar
            UserActive.Fields(2).Len = 30

            UserActive.Indexes(0).Name = "UsernameKey"

            UserActive.Indexes(0).Fields(0).Name = "Username"

            UserActive.Indexes(0).PrimaryKey = False
            UserActive.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Two columns, a check date and an integer count, and no index: Indexes is never dimensioned
    ''' here, so the descriptor carries no index entries.
    ''' </summary>
    Private Sub MakeUserActiveCount()
        Try
            ReDim UserActiveCount.Fields(1)

            UserActiveCount.Name = "UserActiveCount"

            UserActiveCount.Fields(0).Name = "CheckDate"
            UserActiveCount.Fields(0).Type = adDate

            UserActiveCount.Fields(1).Name = "UserCount"
            UserActiveCount.Fields(1).Type = adInteger

            UserActiveCount.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Describes MLA009: three integer columns followed by three Boolean columns, with a
    ''' non-primary index on CampaignNr.
    ''' </summary>
    Private Sub MakeMLA009()
        Try
            ReDim MLA009.Fields(5)
            ReDim MLA009.Indexes(0)
            ReDim MLA009.Indexes(0).Fields(0)
            ' BitDefault lists the names of the Boolean columns; upper bound 2 gives three
            ' entries, one each for Lang1, Lang2 and Lang3. Adding a Boolean column means raising
            ' both this bound and the Fields bound.
            ReDim MLA009.BitDefault(2)

            MLA009.Name = "MLA009"

            MLA009.Fields(0).Name = "CampaignNr"
            MLA009.Fields(0).Type = adInteger

            MLA009.Fields(1).Name = "Adrnum"
            MLA009.Fields(1).Type = adInteger

            MLA009.Fields(2).Name = "Acokey"
            MLA009.Fields(2).Type = adInteger

            MLA009.Fields(3).Name = "Lang1"
            MLA009.Fields(3).Type = adBoolean
            ' Each Boolean column is registered in BitDefault right after it is defined, so both
            ' arrays keep the same order.
            MLA009.BitDefault(0) = "Lang1"

            MLA009.Fields(4).Name = "Lang2"
            MLA009.Fields(4).Type = adBoolean
            MLA009.BitDefault(1) = "Lang2"

            MLA009.Fields(5).Name = "Lang3"
            MLA009.Fields(5).Type = adBoolean
            MLA009.BitDefault(2) = "Lang3"

            MLA009.Indexes(0).Name = "PrimaryKey"
            ' The index is on CampaignNr alone; Adrnum and Acokey are not part of it.
            MLA009.Indexes(0).Fields(0).Name = "CampaignNr"
            MLA009.Indexes(0).PrimaryKey = False
            MLA009.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLA010: an address number, a 50-character TVDNum, 256-character Username and
    ''' Password, an Activated flag, a 100-character DeviceId and an auto-increment Nr, indexed on
    ''' Adrnum.
    ''' </summary>
    Private Sub MakeMLA010()
        Try
            ReDim MLA010.Fields(6)
            ReDim MLA010.Indexes(0)
            ReDim MLA010.Indexes(0).Fields(0)
            ' One Boolean column, so BitDefault needs a single slot, index 0, for Activated.
            ReDim MLA010.BitDefault(0)

            MLA010.Name = "MLA010"

            MLA010.Fields(0).Name = "Adrnum"
            MLA010.Fields(0).Type = adInteger

            MLA010.Fields(1).Name = "TVDNum"
            MLA010.Fields(1).Type = adWChar
            MLA010.Fields(1).Len = 50

            MLA010.Fields(2).Name = "Username"
            MLA010.Fields(2).Type = adWChar
            ' Username and Password both allow 256 characters, the widest text columns described
            ' in this class.
            MLA010.Fields(2).Len = 256

            MLA010.Fields(3).Name = "Password"
            MLA010.Fields(3).Type = adWChar
            MLA010.Fields(3).Len = 256

            MLA010.Fields(4).Name = "Activated"
            MLA010.Fields(4).Type = adBoolean
            MLA010.BitDefault(0) = "Activated"

            MLA010.Fields(5).Name = "DeviceId"
            MLA010.Fields(5).Type = adWChar
            MLA010.Fields(5).Len = 100

            MLA010.Fields(6).Name = "Nr"
            MLA010.Fields(6).Type = adInteger
            ' Nr is marked auto-increment, so inserted rows take their value from the database; it
            ' is the seventh field, matching ReDim Fields(6).
            MLA010.Fields(6).AuotoInc = True

            MLA010.Indexes(0).Name = "PrimaryKey"
            ' The index is on Adrnum and is not flagged primary, so Nr is not declared as the key
            ' either.
            MLA010.Indexes(0).Fields(0).Name = "Adrnum"
            MLA010.Indexes(0).PrimaryKey = False
            MLA010.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Describes MLASendEmail: an integer CampaignNr and a 150-character Email column.
    ''' </summary>
    Private Sub MakeMLASendEmail()
        Try
            ReDim MLASendEmail.Fields(1)
            ReDim MLASendEmail.Indexes(0)
            ReDim MLASendEmail.Indexes(0).Fields(0)

            MLASendEmail.Name = "MLASendEmail"

            MLASendEmail.Fields(0).Name = "CampaignNr"
            MLASendEmail.Fields(0).Type = adInteger

            MLASendEmail.Fields(1).Name = "Email"
            MLASendEmail.Fields(1).Type = adWChar
            MLASendEmail.Fields(1).Len = 150

        Catch ex As Exception

        End Try
    End Sub



End Class
