' Describes the layout of a set of database tables and creates the missing ones through a
' DatabaseFunctionBL instance. Each table is an innGlobal.TableType field. Builder routines fill
' in its name, its columns (name, ADO type code, length, auto-increment) and its indexes.
' CreateTable, CreateMainTable and CreateTempTable then pass the filled structure to
' BLLDF.CreateTable, together with a database selector: 0 is the mini database and any other value
' the main one. GetTableNames and CreateTable share the same numeric table indexes, so
' CheckMainTables can look up a name, ask BLLDF whether that table exists, and create it by the
' same index.
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports melraNo
Imports vallaTro

Partial Public Class ctService

    ''' <summary>
    ''' Holds the only collaborator: the existence check, the connection setup and every table
    ''' creation in this class are forwarded to this object.
    ''' </summary>
    Private BLLDF As DatabaseFunctionBL

    'ONLY Mini DB
    Private CTF As innGlobal.TableType
    ''' <summary>
    ''' CTF and MLB001 are the two tables that GetTableNames(0, n) and CreateTable(0, n) know for
    ''' the mini database; CTF is also reused as main table 45.
    ''' </summary>
    Private MLB001 As innGlobal.TableType
    'Mini as well as main db
    Private Labels As innGlobal.TableType, BankNr As innGlobal.TableType, ESRInfo As innGlobal.TableType, UserInfo As innGlobal.TableType
    ''' <summary>
    ''' Declared, but it has no index in GetTableNames or CreateTable, so CheckMainTables never
    ''' creates it.
    ''' </summary>
    Private Scan2PDF As innGlobal.TableType
    ''' <summary>
    ''' These fields, and the ones below up to ServiceVLSL, are the main-database definitions that
    ''' CreateTable selects by index 1 to 54 when nWhat is not 0.
    ''' </summary>
    Private TechnicalPersonS As innGlobal.TableType, PerformanceTypeS As innGlobal.TableType, PlanSchedule As innGlobal.TableType, ServiceRecurrence As innGlobal.TableType, LinkTechPerson As innGlobal.TableType, ServiceReporting As innGlobal.TableType, ProjectsInternal As innGlobal.TableType, CRM_TableG As innGlobal.TableType, CRM_TableH As innGlobal.TableType
    Private ServiceDocu As innGlobal.TableType
    Private MainMeeting As innGlobal.TableType, MainOI As innGlobal.TableType, MainResult As innGlobal.TableType, Employee As innGlobal.TableType, MeetingType As innGlobal.TableType, Category As innGlobal.TableType, Phase As innGlobal.TableType, OpenItem As innGlobal.TableType, Activities As innGlobal.TableType, Documents As innGlobal.TableType, Meeting As innGlobal.TableType, Result As innGlobal.TableType, Participant As innGlobal.TableType, Invitation As innGlobal.TableType, MStructure As innGlobal.TableType, Task As innGlobal.TableType, ResultOI As innGlobal.TableType, MDetails As innGlobal.TableType, MainTask As innGlobal.TableType, Protocol As innGlobal.TableType
    Private TestProcess As innGlobal.TableType, MainTestProcess As innGlobal.TableType
    Private MVersion As innGlobal.TableType, StatusDefinition As innGlobal.TableType
    Private MainCostControl As innGlobal.TableType, CostControl As innGlobal.TableType, MainCostControl2 As innGlobal.TableType
    Private ProjectLink As innGlobal.TableType
    Private Priority As innGlobal.TableType
    Private Modules As innGlobal.TableType
    Private UserGroup As innGlobal.TableType
    Private HolidayDetails As innGlobal.TableType
    Private DefineCommentfields As innGlobal.TableType
    Private ServiceDAHours As innGlobal.TableType
    Private DeleteLogs As innGlobal.TableType
    Private ServiceDAQTY As innGlobal.TableType
    Private ServicePerfGroup As innGlobal.TableType
    Private ServiceHoliday As innGlobal.TableType
    Private ServiceMember As innGlobal.TableType
    Private PlanScheduleH As innGlobal.TableType
    Private PlanScheduleD As innGlobal.TableType
    Private ServiceVLSL As innGlobal.TableType
    ''' <summary>
    ''' Temporary-table definitions; they are only used by CreateTempTable, which rebuilds each one
    ''' under a caller-chosen name before creating it.
    ''' </summary>
    Private tblTempService As innGlobal.TableType, ServiceTempIS As innGlobal.TableType, tblTempWohnen As innGlobal.TableType, tblTempWohnenTotal As innGlobal.TableType, tblTempTotalMonthly As innGlobal.TableType
    Private tblTempService1 As innGlobal.TableType
    Private OpenItem_Ticketing As innGlobal.TableType
    Private SupportCR As innGlobal.TableType
    Private tblSTKWebUserRights As innGlobal.TableType

    ''' <summary>
    ''' Set from the constructor argument; nothing in this class reads it back.
    ''' </summary>
    Private g_nDatabaseType As Short

    ' For map the data types (ADO-OLE DB)
    Private Const adDate As Integer = 7
    ''' <summary>
    ''' The values are ADO DataTypeEnum codes, and the builders store them in FieldType.Type to
    ''' describe each column.
    ''' </summary>
    Private Const adDouble As Integer = 5
    Private Const adSmallInt As Integer = 2
    Private Const adInteger As Integer = 3

    ''' <summary>
    ''' Returns True only if every mini-database table from index 1 to nTables already exists or was
    ''' created. It stops at the first failed creation, so later indexes are never checked. If an
    ''' exception occurs, the function's default value False is returned.
    ''' </summary>
    Function CheckMainTables(ByVal nTables As Integer) As Boolean
        Dim bResult As Boolean, bNewTable As Boolean
        Dim i As Integer = 0, sTable As String
        Try
            ' Each of these builders is paired with a CreateTable(0, ...) call in CreateMainTable,
            ' so the mini-database definitions are built before the loop below hands CTF or MLB001
            ' to BLLDF.
            MainBankNr() : MainCTF() : MainESRInfo() : MainLabels() : MainMLB001() : MainScan2PDF() : MainUserInfo()
            bResult = True
            ' The index i drives both the name lookup and the creation, so the two must stay
            ' aligned. For example, i = 2 looks up "MLB001" and creates it from the MLB001
            ' definition.
            For i = 1 To nTables
                ' Only indexes 1 and 2 return a name for database 0; any higher index returns an
                ' empty name, and CreateTable(0, i) for that index returns False.
                sTable = GetTableNames(0, i)
                ' Creates a table only when it is missing; bResult keeps the True set before the
                ' loop for tables that already exist.
                If BLLDF.TableExists(0, sTable) = False Then
                    bResult = CreateTable(0, i)
                    bNewTable = True
                End If
                ' A failed creation ends the loop at once, so with nTables = 5 and a failure at
                ' index 2, index 3 and higher are never examined.
                If bResult = False Then Exit For
            Next
            ' Reached only if no exception occurred, because an exception jumps to the Catch block
            ' before this assignment.
            CheckMainTables = bResult
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Maps a table index to its stored definition and asks BLLDF to create it in database nWhat.
    ''' It returns False for an index with no Case and also when an exception is swallowed. It only
    ''' forwards the stored structure and does not build it, so the matching builder must already
    ''' have filled that field.
    ''' </summary>
    Function CreateTable(ByVal nWhat As Integer, ByVal nWhatTable As Integer) As Boolean
        Dim bRet As Boolean
        Try
            ' Database 0 is the mini database and knows only indexes 1 and 2. Any other nWhat
            ' value takes the main-database branch.
            If nWhat = 0 Then
                Select Case nWhatTable
                    Case 1
                        bRet = BLLDF.CreateTable(nWhat, CTF)
                    Case 2
                        bRet = BLLDF.CreateTable(nWhat, MLB001)
                    Case Else
                End Select
            Else
                ' The case numbers here must match GetTableNames(1, n) one for one. If a case is
                ' inserted or renumbered in only one of the two methods, a name check would be
                ' paired with the wrong definition.
                Select Case nWhatTable
                    Case 1
                        bRet = BLLDF.CreateTable(nWhat, TechnicalPersonS)
                    Case 2
                        bRet = BLLDF.CreateTable(nWhat, PerformanceTypeS)
                    Case 3
                        bRet = BLLDF.CreateTable(nWhat, PlanSchedule)
                    Case 4
                        bRet = BLLDF.CreateTable(nWhat, ServiceRecurrence)
                    Case 5
                        bRet = BLLDF.CreateTable(nWhat, LinkTechPerson)
                    Case 6
                        bRet = BLLDF.CreateTable(nWhat, ServiceReporting)
                    Case 7
                        bRet = BLLDF.CreateTable(nWhat, ProjectsInternal)
                    Case 8
                        bRet = BLLDF.CreateTable(nWhat, ServiceDocu)
                    Case 9
                        bRet = BLLDF.CreateTable(nWhat, MainMeeting)
                    Case 10
                        bRet = BLLDF.CreateTable(nWhat, MainOI)
                    Case 11
                        bRet = BLLDF.CreateTable(nWhat, MainResult)
                    Case 12
                        bRet = BLLDF.CreateTable(nWhat, Employee)
                    Case 13
                        bRet = BLLDF.CreateTable(nWhat, MeetingType)
                    Case 14
                        bRet = BLLDF.CreateTable(nWhat, Category)
                    Case 15
                        bRet = BLLDF.CreateTable(nWhat, Phase)
                    Case 16
                        bRet = BLLDF.CreateTable(nWhat, OpenItem)
                    Case 17
                        bRet = BLLDF.CreateTable(nWhat, Activities)
                    Case 18
                        bRet = BLLDF.CreateTable(nWhat, Documents)
                    Case 19
                        bRet = BLLDF.CreateTable(nWhat, Meeting)
                    Case 20
                        bRet = BLLDF.CreateTable(nWhat, Result)
                    Case 21
                        bRet = BLLDF.CreateTable(nWhat, Participant)
                    Case 22
                        bRet = BLLDF.CreateTable(nWhat, Invitation)
                    Case 23
                        bRet = BLLDF.CreateTable(nWhat, MStructure)
                    Case 24
                        bRet = BLLDF.CreateTable(nWhat, Task)
                    Case 25
                        bRet = BLLDF.CreateTable(nWhat, ResultOI)
                    Case 26
                        bRet = BLLDF.CreateTable(nWhat, MDetails)
                    Case 27
                        bRet = BLLDF.CreateTable(nWhat, MainTask)
                    Case 28
                        bRet = BLLDF.CreateTable(nWhat, Protocol)
                    Case 29
                        bRet = BLLDF.CreateTable(nWhat, TestProcess)
                    Case 30
                        bRet = BLLDF.CreateTable(nWhat, MainTestProcess)
                    Case 31
                        bRet = BLLDF.CreateTable(nWhat, MVersion)
                    Case 32
                        bRet = BLLDF.CreateTable(nWhat, StatusDefinition)
                    Case 33
                        bRet = BLLDF.CreateTable(nWhat, MainCostControl)
                    Case 34
                        bRet = BLLDF.CreateTable(nWhat, CostControl)
                    Case 35
                        bRet = BLLDF.CreateTable(nWhat, MainCostControl2)
                    Case 36
                        bRet = BLLDF.CreateTable(nWhat, ProjectLink)
                    Case 37
                        bRet = BLLDF.CreateTable(nWhat, Priority)
                    Case 38
                        bRet = BLLDF.CreateTable(nWhat, Modules)
                    Case 39
                        bRet = BLLDF.CreateTable(nWhat, UserGroup)
                    Case 40
                        bRet = BLLDF.CreateTable(nWhat, HolidayDetails)
                    Case 41
                        bRet = BLLDF.CreateTable(nWhat, DefineCommentfields)
                    Case 42
                        bRet = BLLDF.CreateTable(nWhat, ServiceDAHours)
                    Case 43
                        bRet = BLLDF.CreateTable(nWhat, DeleteLogs)
                    Case 44
                        bRet = BLLDF.CreateTable(nWhat, ServiceDAQTY)
                    Case 45
                        ' Index 45 creates the same CTF definition that mini-database index 1
                        ' uses, but in the main database.
                        bRet = BLLDF.CreateTable(nWhat, CTF)
                    Case 46
                        bRet = BLLDF.CreateTable(nWhat, ServicePerfGroup)
                    Case 47
                        bRet = BLLDF.CreateTable(nWhat, ServiceHoliday)
                    Case 48
                        bRet = BLLDF.CreateTable(nWhat, ServiceMember)
                    Case 49
                        bRet = BLLDF.CreateTable(nWhat, PlanScheduleH)
                    Case 50
                        bRet = BLLDF.CreateTable(nWhat, PlanScheduleD)

                    Case 51
                        bRet = BLLDF.CreateTable(nWhat, OpenItem_Ticketing)
                    Case 52
                        bRet = BLLDF.CreateTable(nWhat, SupportCR)
                    Case 53
                        bRet = BLLDF.CreateTable(nWhat, ServiceVLSL)

                    Case 54
                        bRet = BLLDF.CreateTable(nWhat, tblSTKWebUserRights)

                End Select
            End If

            ' If no Case matched, bRet keeps its default False, so an unknown index reads as a
            ' failed creation.
            CreateTable = bRet
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds one of six temporary-table definitions under the name sNewTable and always creates it
    ''' in database 1. For any other sTable, or if the builder or creation throws, it returns False.
    ''' </summary>
    Function CreateTempTable(ByVal sTable As String, ByVal sNewTable As String) As Boolean
        Dim bRet As Boolean
        Try
            ' The match is on exact literal names; the value is only a selector, and the table
            ' that is created is named by sNewTable.
            Select Case sTable
                Case "tblTempService"
                    CreatetblTempService(sNewTable)
                    ' The builder must run before CreateTable, because it fills tblTempService for
                    ' the new name that CreateTable then reads.
                    bRet = BLLDF.CreateTable(1, tblTempService)
                Case "tblTempService1"
                    CreatetblTempService1(sNewTable)
                    bRet = BLLDF.CreateTable(1, tblTempService1)
                Case "ServiceTempIS"
                    CreatetServiceTempIS(sNewTable)
                    bRet = BLLDF.CreateTable(1, ServiceTempIS)
                Case "tblTempWohnen"
                    CreatetblTempWohnen(sNewTable)
                    bRet = BLLDF.CreateTable(1, tblTempWohnen)
                Case "tblTempWohnenTotal"
                    CreatetblTempWohnenTotal(sNewTable)
                    bRet = BLLDF.CreateTable(1, tblTempWohnenTotal)
                Case "tblTempTotalMonthly"
                    CreatetblTempTotalMonthly(sNewTable)
                    bRet = BLLDF.CreateTable(1, tblTempTotalMonthly)
            End Select
            ' Reached only if no exception occurred; on an exception the function's default False
            ' is returned.
            CreateTempTable = bRet
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Takes an existing DatabaseFunctionBL instead of creating one, so this class works on
    ''' whatever connection that object holds.
    ''' </summary>
    Public Sub New(ByVal nDatabaseType As Short, ByVal blldf1 As DatabaseFunctionBL)
        MyBase.New()
        g_nDatabaseType = nDatabaseType
        BLLDF = blldf1
    End Sub

    ''' <summary>
    ''' Passes the connection details through unchanged; all later TableExists and CreateTable calls
    ''' depend on BLLDF having been set up this way.
    ''' </summary>
    Public Sub InitDB(ByVal nWhat As Short, ByVal Factory As Integer, ByVal g_sServer As String, ByVal g_sCatalog As String, ByVal g_sLoginName As String, ByVal g_sPassword As String, ByVal g_bWindowsAuthentication As Boolean)
        BLLDF.InitDB(nWhat, Factory, g_sServer, g_sCatalog, g_sLoginName, g_sPassword, g_bWindowsAuthentication)
    End Sub

    ''' <summary>
    ''' Returns the physical table name for a database (0 = mini, 1 = main) and an index. Unknown
    ''' indexes, and any nWhatMDB other than 0 or 1, give an empty string.
    ''' </summary>
    Function GetTableNames(ByVal nWhatMDB As Integer, ByVal nWhatTable As Integer) As String
        Dim sTable As String = ""
        Try
            ' An nWhatMDB matching neither case leaves sTable at its initial empty value.
            Select Case nWhatMDB
                Case 0
                    Select Case nWhatTable
                        Case 1
                            sTable = "CTF"
                        Case 2
                            sTable = "MLB001"
                        Case Else
                            sTable = ""
                    End Select
                Case 1
                    Select Case nWhatTable
                        Case 1
                            sTable = "TechnicalPersonS"
                        Case 2
                            ' Several physical names differ from the field names used in
                            ' CreateTable, including names with spaces such as this one and
                            ' "Projects Internal", "Meeting Type" and "Open Item". Existence
                            ' checks use these exact strings.
                            sTable = "Performance TypeS"
                        Case 3
                            sTable = "PlanSchedule"
                        Case 4
                            sTable = "ServiceRecurrence"
                        Case 5
                            sTable = "LinkTechPerson"
                        Case 6
                            sTable = "ServiceReporting"
                        Case 7
                            sTable = "Projects Internal"
                        Case 8
                            sTable = "ServiceDocu"
                        Case 9
                            sTable = "MainMeeting"
                        Case 10
                            sTable = "MainOI"
                        Case 11
                            sTable = "MainResult"
                        Case 12
                            ' Index 12 is created from the Employee definition, but the name
                            ' checked here is "Employees".
                            sTable = "Employees"
                        Case 13
                            sTable = "Meeting Type"
                        Case 14
                            sTable = "Category"
                        Case 15
                            sTable = "Phase"
                        Case 16
                            sTable = "Open Item"
                        Case 17
                            sTable = "Activities"
                        Case 18
                            sTable = "Documents"
                        Case 19
                            sTable = "Meeting"
                        Case 20
                            sTable = "Result"
                        Case 21
                            sTable = "Participant"
                        Case 22
                            sTable = "Invitation"
                        Case 23
                            sTable = "MStructure"
                        Case 24
                            sTable = "Task"
                        Case 25
                            sTable = "ResultOI"
                        Case 26
                            sTable = "MDetails"
                        Case 27
                            sTable = "MainTask"
                        Case 28
                            sTable = "Protocol"
                        Case 29
                            sTable = "TestProcess"
                        Case 30
                            sTable = "MainTestProcess"
                        Case 31
                            sTable = "MVersion"
                        Case 32
                            sTable = "StatusDefinition"
                        Case 33
                            sTable = "MainCostControl"
                        Case 34
                            sTable = "CostControl"
                        Case 35
                            sTable = "MainCostControl2"
                        Case 36
                            sTable = "ProjectLink"
                        Case 37
                            sTable = "Priority"
                        Case 38
                            sTable = "Modules"
                        Case 39
                            sTable = "UserGroup"
                        Case 40
                            sTable = "Holiday_Details"
                        Case 41
                            ' Matches the Name set in MakeDefineCommentfields, not the field name
                            ' DefineCommentfields. For example, index 41 checks
                            ' "ServiceDefinefields" and creates it from DefineCommentfields.
                            sTable = "ServiceDefinefields"
                        Case 42
                            sTable = "ServiceDAHours"
                        Case 43
                            sTable = "DeleteLogs"
                        Case 44
                            sTable = "ServiceDAQTY"
                        Case 45
                            sTable = "CTF"
                        Case 46
                            sTable = "ServicePerfGroup"
                        Case 47
                            sTable = "ServiceHoliday"
                        Case 48
                            ' Index 48 uses the ServiceMember definition under the physical name
                            ' "ServiceMemberCat".
                            sTable = "ServiceMemberCat"
                        Case 49
                            sTable = "PlanScheduleH"
                        Case 50
                            sTable = "PlanScheduleD"
                        Case 51
                            sTable = "OpenItem_Ticketing"
                        Case 52
                            sTable = "SupportCR"
                        Case 53
                            sTable = "ServiceVLSL"
                        Case 54
                            sTable = "STKWebUserRights"

                        Case Else
                            sTable = ""
                    End Select
            End Select
            ' Reached only without an exception; otherwise the function returns its default, which
            ' is Nothing for a String.
            GetTableNames = sTable
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds and creates one mini-database table chosen by its literal name. Unlike CreateTable,
    ''' it runs the builder first, so the definition passed to BLLDF is always freshly filled. An
    ''' unknown name returns False.
    ''' </summary>
    Function CreateMainTable(ByVal sTable As String) As Boolean
        Dim bRet As Boolean
        Try
            Select Case sTable
                Case "CTF"
                    MainCTF()
                    ' Database selector 0 sends every table in this method to the mini database,
                    ' including Labels, BankNr, ESRInfo and UserInfo.
                    bRet = BLLDF.CreateTable(0, CTF)
                Case "MLB001"
                    MainMLB001()
                    bRet = BLLDF.CreateTable(0, MLB001)
                Case "Labels"
                    MainLabels()
                    bRet = BLLDF.CreateTable(0, Labels)
                Case "BankNr"
                    MainBankNr()
                    bRet = BLLDF.CreateTable(0, BankNr)
                Case "ESRInfo"
                    MainESRInfo()
                    bRet = BLLDF.CreateTable(0, ESRInfo)
                Case "UserInfo"
                    MainUserInfo()
                    bRet = BLLDF.CreateTable(0, UserInfo)
            End Select
            CreateMainTable = bRet
        Catch ex As System.Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills the ServiceDAQTY definition (main index 44) with six columns: a plan number, a
    ''' quantity with its count, a time range and a 20-character unit.
    ''' </summary>
    Private Sub MakeServiceDAQTY()
        'ServiceDAQTY
        Try
            ' VB array bounds are inclusive, so (5) gives six slots, 0 to 5. Adding a column means
            ' raising the bound as well as assigning Fields(6).
            ServiceDAQTY.Fields = New innGlobal.FieldType(5) {}
            ' One index slot is allocated, but no name or key columns are set for it here.
            ServiceDAQTY.Indexes = New innGlobal.IndexType(0) {}

            ServiceDAQTY.Name = "ServiceDAQTY"
            ServiceDAQTY.Fields(0).Name = "PlanNr"
            ServiceDAQTY.Fields(0).Type = adInteger

            ServiceDAQTY.Fields(1).Name = "Quantity"
            ServiceDAQTY.Fields(1).Type = adDouble

            ServiceDAQTY.Fields(2).Name = "QTYCount"
            ServiceDAQTY.Fields(2).Type = adInteger

            ServiceDAQTY.Fields(3).Name = "TimeStart"
            ServiceDAQTY.Fields(3).Type = adDate

            ServiceDAQTY.Fields(4).Name = "TimeEnd"
            ServiceDAQTY.Fields(4).Type = adDate

            ServiceDAQTY.Fields(5).Name = "Unit"
            ' The Len value applies to the character column; the numeric and date columns above
            ' set no length.
            ServiceDAQTY.Fields(5).Type = adWChar
            ServiceDAQTY.Fields(5).Len = 20

            ServiceDAQTY.SetDefault = False
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the DeleteLogs definition (main index 43) with nine columns, slots 0 to 8. If an
    ''' exception occurs, it is swallowed and the definition is left partly filled.
    ''' </summary>
    Private Sub MakeDeleteLogs()
        Try
            ' The bound 8 must equal the highest Fields index assigned below.
            DeleteLogs.Fields = New innGlobal.FieldType(8) {}
            DeleteLogs.Indexes = New innGlobal.IndexType(0) {}

            DeleteLogs.Name = "DeleteLogs"

            DeleteLogs.Fields(0).Name = "Module"
            DeleteLogs.Fields(0).Type = adInteger

            DeleteLogs.Fields(1).Name = "Feature"
            DeleteLogs.Fields(1).Type = adWChar
            DeleteLogs.Fields(1).Len = 50

            DeleteLogs.Fields(2).Name = "Nr"
            DeleteLogs.Fields(2).Type = adInteger

            DeleteLogs.Fields(3).Name = "ResNr"
            DeleteLogs.Fields(3).Type = adInteger

            DeleteLogs.Fields(4).Name = "CusSupNr"
            ' CusSupNr is stored as a double-precision value, unlike the integer Nr and ResNr
            ' columns.
            DeleteLogs.Fields(4).Type = adDouble

            DeleteLogs.Fields(5).Name = "DateDeleted"
            DeleteLogs.Fields(5).Type = adDate

            DeleteLogs.Fields(6).Name = "DeletedBy"
            DeleteLogs.Fields(6).Type = adWChar
            DeleteLogs.Fields(6).Len = 50

            DeleteLogs.Fields(7).Name = "Comment1"
            ' Both comment columns use the long text type, so they carry no Len, unlike the
            ' 50-character columns.
            DeleteLogs.Fields(7).Type = adLongVarWChar

            DeleteLogs.Fields(8).Name = "Comment2"
            DeleteLogs.Fields(8).Type = adLongVarWChar

            DeleteLogs.SetDefault = False
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the ServiceDAHours definition (main index 42): one row holds a duration for a
    ''' technician code, a month and a year, stored as separate integer columns.
    ''' </summary>
    Private Sub MakeServiceDAHours()
        Try
            ServiceDAHours.Fields = New innGlobal.FieldType(3) {}
            ServiceDAHours.Indexes = New innGlobal.IndexType(0) {}

            ServiceDAHours.Name = "ServiceDAHours"
            ' Limited to 10 characters; longer technician codes would not fit this column.
            ServiceDAHours.Fields(0).Name = "DATechPersonS"
            ServiceDAHours.Fields(0).Type = adWChar
            ServiceDAHours.Fields(0).Len = 10

            ServiceDAHours.Fields(1).Name = "DAMonth"
            ServiceDAHours.Fields(1).Type = adInteger

            ServiceDAHours.Fields(2).Name = "DAYear"
            ServiceDAHours.Fields(2).Type = adInteger

            ServiceDAHours.Fields(3).Name = "DADuration"
            ServiceDAHours.Fields(3).Type = adDouble

            ServiceDAHours.SetDefault = False
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the definition that GetTableNames index 41 calls "ServiceDefinefields". It has an
    ''' auto-increment primary key and a second index on Planningfield.
    ''' </summary>
    Private Sub MakeDefineCommentfields()
        Try
            DefineCommentfields.Fields = New innGlobal.FieldType(2) {}
            ' Two index slots are allocated, and each gets its own one-element Fields array before
            ' its key column can be named.
            DefineCommentfields.Indexes = New innGlobal.IndexType(1) {}
            DefineCommentfields.Indexes(0).Fields = New innGlobal.FieldType(0) {}
            DefineCommentfields.Indexes(1).Fields = New innGlobal.FieldType(0) {}

            ' The Name set here must stay identical to GetTableNames(1, 41), or CheckMainTables
            ' would look for a table that this definition does not produce.
            DefineCommentfields.Name = "ServiceDefinefields"

            DefineCommentfields.Fields(0).Name = "DefNr"
            DefineCommentfields.Fields(0).Type = adInteger
            ' The member is spelled AuotoInc in the FieldType structure and must be used with that
            ' exact spelling.
            DefineCommentfields.Fields(0).AuotoInc = True

            DefineCommentfields.Fields(1).Name = "Planningfield"
            DefineCommentfields.Fields(1).Type = adWChar
            DefineCommentfields.Fields(1).Len = 100

            DefineCommentfields.Fields(2).Name = "Orderfield"
            DefineCommentfields.Fields(2).Type = adWChar
            DefineCommentfields.Fields(2).Len = 100

            DefineCommentfields.Indexes(0).Name = "DefNrKey"
            DefineCommentfields.Indexes(0).Fields(0).Name = "DefNr"
            DefineCommentfields.Indexes(0).PrimaryKey = True

            ' This second index is explicitly non-primary; only DefNrKey is marked as the primary
            ' key.
            DefineCommentfields.Indexes(1).Name = "Planningfieldkey"
            DefineCommentfields.Indexes(1).Fields(0).Name = "Planningfield"
            DefineCommentfields.Indexes(1).PrimaryKey = False

            DefineCommentfields.SetDefault = False

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the Holiday_Details definition (main index 40). It has nine columns with an
    ''' auto-increment Nr as the primary key, a date range and two Boolean flags.
    ''' </summary>
    Private Sub MakeHolidayDetails()
        Try
            HolidayDetails.Fields = New innGlobal.FieldType(8) {}
            HolidayDetails.Indexes = New innGlobal.IndexType(0) {}
            HolidayDetails.Indexes(0).Fields = New innGlobal.FieldType(0) {}
            HolidayDetails.Name = "Holiday_Details"
            HolidayDetails.Fields(0).Name = "Nr"
            HolidayDetails.Fields(0).Type = adInteger
            HolidayDetails.Fields(0).AuotoInc = True

            HolidayDetails.Fields(1).Name = "TypeNr"
            HolidayDetails.Fields(1).Type = adInteger

            HolidayDetails.Fields(2).Name = "HldyName"
            HolidayDetails.Fields(2).Type = adWChar
            HolidayDetails.Fields(2).Len = 100

            HolidayDetails.Fields(3).Name = "HldyDescription"
            HolidayDetails.Fields(3).Type = adWChar
            HolidayDetails.Fields(3).Len = 250

            HolidayDetails.Fields(4).Name = "DateFrm"
            HolidayDetails.Fields(4).Type = adDate

            HolidayDetails.Fields(5).Name = "DateTo"
            HolidayDetails.Fields(5).Type = adDate

            ' The column name contains a space and is passed to BLLDF exactly as written.
            HolidayDetails.Fields(6).Name = "Date Entered"
            HolidayDetails.Fields(6).Type = adDate

            HolidayDetails.Fields(7).Name = "Acquired"
            HolidayDetails.Fields(7).Type = adBoolean

            HolidayDetails.Fields(8).Name = "Deductable"
            HolidayDetails.Fields(8).Type = adBoolean

            ' The index is named PrimaryKey and also flagged with PrimaryKey = True.
            HolidayDetails.Indexes(0).Name = "PrimaryKey"
            HolidayDetails.Indexes(0).Fields(0).Name = "Nr"
            HolidayDetails.Indexes(0).PrimaryKey = True
            HolidayDetails.SetDefault = False
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the Modules definition (main index 38): an auto-increment Nr and three 100-character
    ''' description columns.
    ''' </summary>
    Private Sub MakeModules()
        Try
            Modules.Fields = New innGlobal.FieldType(3) {}
            Modules.Indexes = New innGlobal.IndexType(0) {}
            Modules.Indexes(0).Fields = New innGlobal.FieldType(0) {}
            Modules.Name = "Modules"

            Modules.Fields(0).Name = "Nr"
            Modules.Fields(0).Type = adInteger
            Modules.Fields(0).AuotoInc = True

            Modules.Fields(1).Name = "Description"
            Modules.Fields(1).Type = adWChar
            Modules.Fields(1).Len = 100

            Modules.Fields(2).Name = "Description1"
            Modules.Fields(2).Type = adWChar
            Modules.Fields(2).Len = 100

            Modules.Fields(3).Name = "Description2"
            Modules.Fields(3).Type = adWChar
            Modules.Fields(3).Len = 100

            ' The index is named PrimaryKey and covers Nr, but its PrimaryKey flag is not assigned
            ' here, whereas MakeHolidayDetails sets it.
            Modules.Indexes(0).Name = "PrimaryKey"
            Modules.Indexes(0).Fields(0).Name = "Nr"
            Modules.SetDefault = False
        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the UserGroup definition (main index 39): an auto-increment Nr and one 100-character
    ''' description.
    ''' </summary>
    Private Sub MakeUserGroup()
        Try
            UserGroup.Fields = New innGlobal.FieldType(1) {}
            UserGroup.Indexes = New innGlobal.IndexType(0) {}
            UserGroup.Indexes(0).Fields = New innGlobal.FieldType(0) {}
            UserGroup.Name = "UserGroup"

            UserGroup.Fields(0).Name = "Nr"
            UserGroup.Fields(0).Type = adInteger
            UserGroup.Fields(0).AuotoInc = True

            UserGroup.Fields(1).Name = "Description"
            UserGroup.Fields(1).Type = adWChar
            UserGroup.Fields(1).Len = 100

            ' As in MakeModules, only the index name and its key column are set; the PrimaryKey
            ' flag is not assigned.
            UserGroup.Indexes(0).Name = "PrimaryKey"
            UserGroup.Indexes(0).Fields(0).Name = "Nr"
            UserGroup.SetDefault = False
        Catch ex As System.Exception

        End Try
    End Sub


End Class
