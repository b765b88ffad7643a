' Turns table names into field layouts and creates tables through BLLDF. CreateCompanyTable maps a
' caller's table name to a Make routine that fills the matching shared definition, then passes
' that definition to BLLDF.CreateTable. The Make call has to come first, because CreateTable reads
' the definition it leaves behind. The CreatetblTemp builders and CreatetServiceTempIS each refill
' one shared definition (its field array, Name and SetDefault) with a fixed column list under a
' name the caller chooses, and they call nothing that creates the table. Every method catches
' exceptions and drops them, so a failure leaves a definition half filled.
Partial Public Class ctService

#Region "Create Tables"

    ''' <summary>
    ''' Returns whatever BLLDF.CreateTable reports for the one matching case. The function's result
    ''' is assigned only as the last step of a case. A name that matches no case, or an exception in
    ''' a Make routine or in CreateTable, leaves the result at the Boolean default of False. A
    ''' caller therefore cannot tell an unknown name from a failed creation.
    ''' </summary>
    Public Function CreateCompanyTable(ByVal sTable As String) As Boolean
        Try
            ' Labels must match the caller's string exactly, including spaces and underscores, for
            ' example "Performance TypeS" and "Holiday_Details". Several labels differ from the
            ' definition they build, so when adding or finding a table, search by label and not by
            ' definition name.
            Select Case sTable
                Case "TechnicalPersonS"
                    MakeTechnicalPersonS()
                    ' Every case passes the same first argument, 1, together with the definition
                    ' its Make call has just filled. Keep that pairing when adding a case: passing
                    ' a definition without first calling its Make routine would hand CreateTable
                    ' whatever that shared field held before.
                    CreateCompanyTable = BLLDF.CreateTable(1, TechnicalPersonS)
                Case "Performance TypeS"
                    MakePerformanceTypeS()
                    CreateCompanyTable = BLLDF.CreateTable(1, PerformanceTypeS)
                Case "PlanSchedule"
                    MakePlanSchedule()
                    CreateCompanyTable = BLLDF.CreateTable(1, PlanSchedule)
                Case "ServiceRecurrence"
                    MakeServiceRecurrence()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceRecurrence)
                Case "LinkTechPerson"
                    MakeLinkTechPerson()
                    CreateCompanyTable = BLLDF.CreateTable(1, LinkTechPerson)
                Case "ServiceReporting"
                    MakeServiceReporting()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceReporting)
                ' The label has a space but the definition is ProjectsInternal, so a caller
                ' passing "ProjectsInternal" matches nothing and gets False.
                Case "Projects Internal"
                    MakeProjectsInternal()
                    CreateCompanyTable = BLLDF.CreateTable(1, ProjectsInternal)
                Case "ServiceDocu"
                    MakeServiceDocu()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceDocu)
                Case "MainMeeting"
                    MakeMainMeeting()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainMeeting)
                Case "MainOI"
                    MakeMainOI()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainOI)
                Case "MainResult"
                    MakeMainResult()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainResult)
                ' The plural label "Employees" builds the singular Employee definition.
                Case "Employees"
                    MakeEmployee()
                    CreateCompanyTable = BLLDF.CreateTable(1, Employee)
                Case "Meeting Type"
                    MakeMeetingType()
                    CreateCompanyTable = BLLDF.CreateTable(1, MeetingType)
                Case "Category"
                    MakeCategory()
                    CreateCompanyTable = BLLDF.CreateTable(1, Category)
                Case "Phase"
                    MakePhase()
                    CreateCompanyTable = BLLDF.CreateTable(1, Phase)
                Case "Open Item"
                    MakeOpenItem()
                    CreateCompanyTable = BLLDF.CreateTable(1, OpenItem)
                Case "Activities"
                    MakeActivities()
                    CreateCompanyTable = BLLDF.CreateTable(1, Activities)
                Case "Documents"
                    MakeDocuments()
                    CreateCompanyTable = BLLDF.CreateTable(1, Documents)
                Case "Meeting"
                    MakeMeeting()
                    CreateCompanyTable = BLLDF.CreateTable(1, Meeting)
                Case "Result"
                    MakeResult()
                    CreateCompanyTable = BLLDF.CreateTable(1, Result)
                Case "Participant"
                    MakeParticipant()
                    CreateCompanyTable = BLLDF.CreateTable(1, Participant)
                Case "Invitation"
                    MakeInvitation()
                    CreateCompanyTable = BLLDF.CreateTable(1, Invitation)
                Case "MStructure"
                    MakeMStructure()
                    CreateCompanyTable = BLLDF.CreateTable(1, MStructure)
                Case "Task"
                    MakeTask()
                    CreateCompanyTable = BLLDF.CreateTable(1, Task)
                Case "ResultOI"
                    MakeResultOI()
                    CreateCompanyTable = BLLDF.CreateTable(1, ResultOI)
                Case "MDetails"
                    MakeMDetails()
                    CreateCompanyTable = BLLDF.CreateTable(1, MDetails)
                Case "MainTask"
                    MakeMainTask()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainTask)
                Case "Protocol"
                    MakeProtocol()
                    CreateCompanyTable = BLLDF.CreateTable(1, Protocol)
                Case "TestProcess"
                    MakeTestProcess()
                    CreateCompanyTable = BLLDF.CreateTable(1, TestProcess)
                Case "MainTestProcess"
                    MakeMainTestProcess()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainTestProcess)
                Case "MVersion"
                    MakeMVersion()
                    CreateCompanyTable = BLLDF.CreateTable(1, MVersion)
                Case "StatusDefinition"
                    MakeStatusDefinition()
                    CreateCompanyTable = BLLDF.CreateTable(1, StatusDefinition)
                Case "MainCostControl"
                    MakeMainCostControl()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainCostControl)
                Case "CostControl"
                    MakeCostControl()
                    CreateCompanyTable = BLLDF.CreateTable(1, CostControl)
                Case "MainCostControl2"
                    MakeMainCostControl2()
                    CreateCompanyTable = BLLDF.CreateTable(1, MainCostControl2)
                Case "ProjectLink"
                    MakeProjectLink()
                    CreateCompanyTable = BLLDF.CreateTable(1, ProjectLink)
                Case "Priority"
                    MakePriority()
                    CreateCompanyTable = BLLDF.CreateTable(1, Priority)
                Case "Modules"
                    MakeModules()
                    CreateCompanyTable = BLLDF.CreateTable(1, Modules)
                Case "UserGroup"
                    MakeUserGroup()
                    CreateCompanyTable = BLLDF.CreateTable(1, UserGroup)
                ' The label has an underscore that HolidayDetails and MakeHolidayDetails lack.
                Case "Holiday_Details"
                    MakeHolidayDetails()
                    CreateCompanyTable = BLLDF.CreateTable(1, HolidayDetails)
                ' The label "ServiceDefinefields" builds the DefineCommentfields definition
                ' through MakeDefineCommentfields.
                Case "ServiceDefinefields"
                    MakeDefineCommentfields()
                    CreateCompanyTable = BLLDF.CreateTable(1, DefineCommentfields)
                Case "ServiceDAHours"
                    MakeServiceDAHours()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceDAHours)
                Case "DeleteLogs"
                    MakeDeleteLogs()
                    CreateCompanyTable = BLLDF.CreateTable(1, DeleteLogs)
                Case "ServiceDAQTY"
                    MakeServiceDAQTY()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceDAQTY)
                ' The routine called here is MainCTF, not a Make-prefixed one. It must still fill
                ' CTF before CreateTable reads it.
                Case "CTF"
                    MainCTF()
                    CreateCompanyTable = BLLDF.CreateTable(1, CTF)
                Case "ServicePerfGroup"
                    MakeServicePerfGroup()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServicePerfGroup)
                Case "ServiceHoliday"
                    MakeServiceHoliday()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceHoliday)
                ' The label carries a "Cat" suffix that neither MakeServiceMember nor the
                ' ServiceMember definition has.
                Case "ServiceMemberCat"
                    MakeServiceMember()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceMember)
                Case "PlanScheduleH"
                    MakePlanScheduleH()
                    CreateCompanyTable = BLLDF.CreateTable(1, PlanScheduleH)
                Case "PlanScheduleD"
                    MakePlanScheduleD()
                    CreateCompanyTable = BLLDF.CreateTable(1, PlanScheduleD)
                Case "OpenItem_Ticketing"
                    MakeOpenItem_Ticketing()
                    CreateCompanyTable = BLLDF.CreateTable(1, OpenItem_Ticketing)
                Case "SupportCR"
                    MakeSupportCR()
                    CreateCompanyTable = BLLDF.CreateTable(1, SupportCR)

                Case "ServiceVLSL"
                    MakeServiceVLSL()
                    CreateCompanyTable = BLLDF.CreateTable(1, ServiceVLSL)
                Case "STKWebUserRights"
                    MakeSTKWebUserRights()
                    ' The definition passed here is the field tblSTKWebUserRights, whose tbl
                    ' prefix appears in neither the label nor the Make routine.
                    CreateCompanyTable = BLLDF.CreateTable(1, tblSTKWebUserRights)
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills the shared tblTempWohnen definition with 27 columns under the name sNewTable: a
    ''' 10-character person key, six balance columns, then ten pairs of a 100-character group text
    ''' and its hours. The count is 1 + 6 + 10 × 2 = 27, which is why the array's upper bound is 26.
    ''' A second call discards the earlier fields and renames the same definition, so this field can
    ''' hold only one temp table layout at a time.
    ''' </summary>
    Private Sub CreatetblTempWohnen(ByVal sNewTable As String)
        Try
            ' ReDim without Preserve clears every previous entry. The bound is the last index, so
            ' 26 gives indexes 0 to 26. To add a column, raise this bound and fill the new index;
            ' writing past the bound throws, and the empty catch below then ends the build without
            ' notice.
            ReDim tblTempWohnen.Fields(26)
            tblTempWohnen.Name = sNewTable

            ' Column 0 is TechnicalPersonS in every temp layout built here except ServiceTempIS,
            ' which starts with Employee instead.
            tblTempWohnen.Fields(0).Name = "TechnicalPersonS"
            ' Len is set only on adWChar columns and never on the type code 5 columns.
            tblTempWohnen.Fields(0).Type = adWChar
            tblTempWohnen.Fields(0).Len = 10

            ' Fields 1 to 6 all use type code 5, the same code used by every hours, balance, day
            ' and month column in this file.
            tblTempWohnen.Fields(1).Name = "VacDebitCY"
            tblTempWohnen.Fields(1).Type = 5

            tblTempWohnen.Fields(2).Name = "VacDebitPY"
            tblTempWohnen.Fields(2).Type = 5

            tblTempWohnen.Fields(3).Name = "VacUsedCM"
            tblTempWohnen.Fields(3).Type = 5

            tblTempWohnen.Fields(4).Name = "HrsWorkCM"
            tblTempWohnen.Fields(4).Type = 5

            tblTempWohnen.Fields(5).Name = "HrsShouldCM"
            tblTempWohnen.Fields(5).Type = 5

            tblTempWohnen.Fields(6).Name = "BalancePM"
            tblTempWohnen.Fields(6).Type = 5

            ' From here the columns alternate. Each odd index holds a 100-character PerfGroup text
            ' and the next even index holds its HoursPerf value, so PerfGroupN sits at index 2N +
            ' 5 and HoursPerfN at 2N + 6. For N = 10 that gives indexes 25 and 26.
            tblTempWohnen.Fields(7).Name = "PerfGroup1"
            tblTempWohnen.Fields(7).Type = adWChar
            tblTempWohnen.Fields(7).Len = 100

            tblTempWohnen.Fields(8).Name = "HoursPerf1"
            tblTempWohnen.Fields(8).Type = 5

            tblTempWohnen.Fields(9).Name = "PerfGroup2"
            tblTempWohnen.Fields(9).Type = adWChar
            tblTempWohnen.Fields(9).Len = 100

            tblTempWohnen.Fields(10).Name = "HoursPerf2"
            tblTempWohnen.Fields(10).Type = 5

            ' The index here is the ADO constant adBoolean, whose value is 11. That makes this
            ' PerfGroup3 at the slot between 10 and 12, as the 2N + 5 rule gives for N = 3. The
            ' same constant fills slot 11 in the two builders below.
            tblTempWohnen.Fields(adBoolean).Name = "PerfGroup3"
            tblTempWohnen.Fields(adBoolean).Type = adWChar
            tblTempWohnen.Fields(adBoolean).Len = 100

            tblTempWohnen.Fields(12).Name = "HoursPerf3"
            tblTempWohnen.Fields(12).Type = 5

            tblTempWohnen.Fields(13).Name = "PerfGroup4"
            tblTempWohnen.Fields(13).Type = adWChar
            tblTempWohnen.Fields(13).Len = 100

            tblTempWohnen.Fields(14).Name = "HoursPerf4"
            tblTempWohnen.Fields(14).Type = 5

            tblTempWohnen.Fields(15).Name = "PerfGroup5"
            tblTempWohnen.Fields(15).Type = adWChar
            tblTempWohnen.Fields(15).Len = 100

            tblTempWohnen.Fields(16).Name = "HoursPerf5"
            tblTempWohnen.Fields(16).Type = 5

            tblTempWohnen.Fields(17).Name = "PerfGroup6"
            tblTempWohnen.Fields(17).Type = adWChar
            tblTempWohnen.Fields(17).Len = 100

            tblTempWohnen.Fields(18).Name = "HoursPerf6"
            tblTempWohnen.Fields(18).Type = 5

            tblTempWohnen.Fields(19).Name = "PerfGroup7"
            tblTempWohnen.Fields(19).Type = adWChar
            tblTempWohnen.Fields(19).Len = 100

            tblTempWohnen.Fields(20).Name = "HoursPerf7"
            tblTempWohnen.Fields(20).Type = 5

            tblTempWohnen.Fields(21).Name = "PerfGroup8"
            tblTempWohnen.Fields(21).Type = adWChar
            tblTempWohnen.Fields(21).Len = 100

            tblTempWohnen.Fields(22).Name = "HoursPerf8"
            tblTempWohnen.Fields(22).Type = 5

            tblTempWohnen.Fields(23).Name = "PerfGroup9"
            tblTempWohnen.Fields(23).Type = adWChar
            tblTempWohnen.Fields(23).Len = 100

            tblTempWohnen.Fields(24).Name = "HoursPerf9"
            tblTempWohnen.Fields(24).Type = 5

            tblTempWohnen.Fields(25).Name = "PerfGroup10"
            tblTempWohnen.Fields(25).Type = adWChar
            tblTempWohnen.Fields(25).Len = 100

            tblTempWohnen.Fields(26).Name = "HoursPerf10"
            tblTempWohnen.Fields(26).Type = 5

            ' SetDefault is cleared only after every field is set. If an exception ends the build
            ' earlier, this line is skipped and SetDefault keeps its value from the previous use
            ' of the definition.
            tblTempWohnen.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills tblTempWohnenTotal with 34 columns: the person key, Day1 to Day31 at indexes equal to
    ''' their day number, then MonthMin at 32 and MonthStd at 33. Because DayN sits at index N, the
    ''' day of the month is also the field's position; for example, the 15th is field 15.
    ''' </summary>
    Private Sub CreatetblTempWohnenTotal(ByVal sNewTable As String)
        Try
            ' Upper bound 33 covers 1 key + 31 days + 2 totals = 34 entries, at indexes 0 to 33.
            ReDim tblTempWohnenTotal.Fields(33)
            tblTempWohnenTotal.Name = sNewTable

            tblTempWohnenTotal.Fields(0).Name = "TechnicalPersonS"
            tblTempWohnenTotal.Fields(0).Type = adWChar
            tblTempWohnenTotal.Fields(0).Len = 10

            tblTempWohnenTotal.Fields(1).Name = "Day1"
            tblTempWohnenTotal.Fields(1).Type = 5

            tblTempWohnenTotal.Fields(2).Name = "Day2"
            tblTempWohnenTotal.Fields(2).Type = 5

            tblTempWohnenTotal.Fields(3).Name = "Day3"
            tblTempWohnenTotal.Fields(3).Type = 5

            tblTempWohnenTotal.Fields(4).Name = "Day4"
            tblTempWohnenTotal.Fields(4).Type = 5

            tblTempWohnenTotal.Fields(5).Name = "Day5"
            tblTempWohnenTotal.Fields(5).Type = 5

            tblTempWohnenTotal.Fields(6).Name = "Day6"
            tblTempWohnenTotal.Fields(6).Type = 5

            tblTempWohnenTotal.Fields(7).Name = "Day7"
            tblTempWohnenTotal.Fields(7).Type = 5

            tblTempWohnenTotal.Fields(8).Name = "Day8"
            tblTempWohnenTotal.Fields(8).Type = 5

            tblTempWohnenTotal.Fields(9).Name = "Day9"
            tblTempWohnenTotal.Fields(9).Type = 5

            tblTempWohnenTotal.Fields(10).Name = "Day10"
            tblTempWohnenTotal.Fields(10).Type = 5

            ' adBoolean again stands for index 11, so Day11 keeps the rule that a day's number
            ' equals its index.
            tblTempWohnenTotal.Fields(adBoolean).Name = "Day11"
            tblTempWohnenTotal.Fields(adBoolean).Type = 5

            tblTempWohnenTotal.Fields(12).Name = "Day12"
            tblTempWohnenTotal.Fields(12).Type = 5

            tblTempWohnenTotal.Fields(13).Name = "Day13"
            tblTempWohnenTotal.Fields(13).Type = 5

            tblTempWohnenTotal.Fields(14).Name = "Day14"
            tblTempWohnenTotal.Fields(14).Type = 5

            tblTempWohnenTotal.Fields(15).Name = "Day15"
            tblTempWohnenTotal.Fields(15).Type = 5

            tblTempWohnenTotal.Fields(16).Name = "Day16"
            tblTempWohnenTotal.Fields(16).Type = 5

            tblTempWohnenTotal.Fields(17).Name = "Day17"
            tblTempWohnenTotal.Fields(17).Type = 5

            tblTempWohnenTotal.Fields(18).Name = "Day18"
            tblTempWohnenTotal.Fields(18).Type = 5

            tblTempWohnenTotal.Fields(19).Name = "Day19"
            tblTempWohnenTotal.Fields(19).Type = 5

            tblTempWohnenTotal.Fields(20).Name = "Day20"
            tblTempWohnenTotal.Fields(20).Type = 5

            tblTempWohnenTotal.Fields(21).Name = "Day21"
            tblTempWohnenTotal.Fields(21).Type = 5

            tblTempWohnenTotal.Fields(22).Name = "Day22"
            tblTempWohnenTotal.Fields(22).Type = 5

            tblTempWohnenTotal.Fields(23).Name = "Day23"
            tblTempWohnenTotal.Fields(23).Type = 5

            tblTempWohnenTotal.Fields(24).Name = "Day24"
            tblTempWohnenTotal.Fields(24).Type = 5

            tblTempWohnenTotal.Fields(25).Name = "Day25"
            tblTempWohnenTotal.Fields(25).Type = 5

            tblTempWohnenTotal.Fields(26).Name = "Day26"
            tblTempWohnenTotal.Fields(26).Type = 5

            tblTempWohnenTotal.Fields(27).Name = "Day27"
            tblTempWohnenTotal.Fields(27).Type = 5

            tblTempWohnenTotal.Fields(28).Name = "Day28"
            tblTempWohnenTotal.Fields(28).Type = 5

            tblTempWohnenTotal.Fields(29).Name = "Day29"
            tblTempWohnenTotal.Fields(29).Type = 5

            tblTempWohnenTotal.Fields(30).Name = "Day30"
            tblTempWohnenTotal.Fields(30).Type = 5

            tblTempWohnenTotal.Fields(31).Name = "Day31"
            tblTempWohnenTotal.Fields(31).Type = 5

            ' The two totals come after all 31 day columns whatever the month's length, so their
            ' positions stay fixed at 32 and 33.
            tblTempWohnenTotal.Fields(32).Name = "MonthMin"
            tblTempWohnenTotal.Fields(32).Type = 5

            tblTempWohnenTotal.Fields(33).Name = "MonthStd"
            tblTempWohnenTotal.Fields(33).Type = 5

            tblTempWohnenTotal.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills tblTempTotalMonthly with 35 columns. It has the same shape as tblTempWohnenTotal, but
    ''' with Month1 to Month31 in place of the day columns, the same MonthMin and MonthStd at 32 and
    ''' 33, and an extra 10-character PerformanceType at 34. MonthN sits at index N, so a Month
    ''' column's position equals its number.
    ''' </summary>
    Private Sub CreatetblTempTotalMonthly(ByVal sNewTable As String)
        Try
            ' Bound 34 covers 1 key + 31 Month columns + 2 totals + PerformanceType = 35 entries,
            ' at indexes 0 to 34.
            ReDim tblTempTotalMonthly.Fields(34)
            tblTempTotalMonthly.Name = sNewTable

            tblTempTotalMonthly.Fields(0).Name = "TechnicalPersonS"
            tblTempTotalMonthly.Fields(0).Type = adWChar
            tblTempTotalMonthly.Fields(0).Len = 10

            tblTempTotalMonthly.Fields(1).Name = "Month1"
            tblTempTotalMonthly.Fields(1).Type = 5

            tblTempTotalMonthly.Fields(2).Name = "Month2"
            tblTempTotalMonthly.Fields(2).Type = 5

            tblTempTotalMonthly.Fields(3).Name = "Month3"
            tblTempTotalMonthly.Fields(3).Type = 5

            tblTempTotalMonthly.Fields(4).Name = "Month4"
            tblTempTotalMonthly.Fields(4).Type = 5

            tblTempTotalMonthly.Fields(5).Name = "Month5"
            tblTempTotalMonthly.Fields(5).Type = 5

            tblTempTotalMonthly.Fields(6).Name = "Month6"
            tblTempTotalMonthly.Fields(6).Type = 5

            tblTempTotalMonthly.Fields(7).Name = "Month7"
            tblTempTotalMonthly.Fields(7).Type = 5

            tblTempTotalMonthly.Fields(8).Name = "Month8"
            tblTempTotalMonthly.Fields(8).Type = 5

            tblTempTotalMonthly.Fields(9).Name = "Month9"
            tblTempTotalMonthly.Fields(9).Type = 5

            tblTempTotalMonthly.Fields(10).Name = "Month10"
            tblTempTotalMonthly.Fields(10).Type = 5

            ' Index adBoolean, which is 11 in ADO, gives Month11 the index that matches its
            ' number.
            tblTempTotalMonthly.Fields(adBoolean).Name = "Month11"
            tblTempTotalMonthly.Fields(adBoolean).Type = 5

            tblTempTotalMonthly.Fields(12).Name = "Month12"
            tblTempTotalMonthly.Fields(12).Type = 5

            tblTempTotalMonthly.Fields(13).Name = "Month13"
            tblTempTotalMonthly.Fields(13).Type = 5

            tblTempTotalMonthly.Fields(14).Name = "Month14"
            tblTempTotalMonthly.Fields(14).Type = 5

            tblTempTotalMonthly.Fields(15).Name = "Month15"
            tblTempTotalMonthly.Fields(15).Type = 5

            tblTempTotalMonthly.Fields(16).Name = "Month16"
            tblTempTotalMonthly.Fields(16).Type = 5

            tblTempTotalMonthly.Fields(17).Name = "Month17"
            tblTempTotalMonthly.Fields(17).Type = 5

            tblTempTotalMonthly.Fields(18).Name = "Month18"
            tblTempTotalMonthly.Fields(18).Type = 5

            tblTempTotalMonthly.Fields(19).Name = "Month19"
            tblTempTotalMonthly.Fields(19).Type = 5

            tblTempTotalMonthly.Fields(20).Name = "Month20"
            tblTempTotalMonthly.Fields(20).Type = 5

            tblTempTotalMonthly.Fields(21).Name = "Month21"
            tblTempTotalMonthly.Fields(21).Type = 5

            tblTempTotalMonthly.Fields(22).Name = "Month22"
            tblTempTotalMonthly.Fields(22).Type = 5

            tblTempTotalMonthly.Fields(23).Name = "Month23"
            tblTempTotalMonthly.Fields(23).Type = 5

            tblTempTotalMonthly.Fields(24).Name = "Month24"
            tblTempTotalMonthly.Fields(24).Type = 5

            tblTempTotalMonthly.Fields(25).Name = "Month25"
            tblTempTotalMonthly.Fields(25).Type = 5

            tblTempTotalMonthly.Fields(26).Name = "Month26"
            tblTempTotalMonthly.Fields(26).Type = 5

            tblTempTotalMonthly.Fields(27).Name = "Month27"
            tblTempTotalMonthly.Fields(27).Type = 5

            tblTempTotalMonthly.Fields(28).Name = "Month28"
            tblTempTotalMonthly.Fields(28).Type = 5

            tblTempTotalMonthly.Fields(29).Name = "Month29"
            tblTempTotalMonthly.Fields(29).Type = 5

            tblTempTotalMonthly.Fields(30).Name = "Month30"
            tblTempTotalMonthly.Fields(30).Type = 5

            tblTempTotalMonthly.Fields(31).Name = "Month31"
            tblTempTotalMonthly.Fields(31).Type = 5

            tblTempTotalMonthly.Fields(32).Name = "MonthMin"
            tblTempTotalMonthly.Fields(32).Type = 5

            tblTempTotalMonthly.Fields(33).Name = "MonthStd"
            tblTempTotalMonthly.Fields(33).Type = 5

            ' PerformanceType is the only column after the totals and the only text column apart
            ' from the key. Like the key, it is 10 characters wide.
            tblTempTotalMonthly.Fields(34).Name = "PerformanceType"
            tblTempTotalMonthly.Fields(34).Type = adWChar
            tblTempTotalMonthly.Fields(34).Len = 10

            tblTempTotalMonthly.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills tblTempService with seven columns for one dated row per person. After the key comes
    ''' DateReport with type code 7, the only column in this file with that code. Then come
    ''' Duration, AmountChanges, ShouldHours, VacCredit and VacUsed, all with type code 5.
    ''' </summary>
    Private Sub CreatetblTempService(ByVal sNewTable As String)
        Try
            ' Upper bound 6 gives indexes 0 to 6, one for each column set below.
            ReDim tblTempService.Fields(6)
            tblTempService.Name = sNewTable

            tblTempService.Fields(0).Name = "TechnicalPersonS"
            tblTempService.Fields(0).Type = adWChar
            tblTempService.Fields(0).Len = 10

            tblTempService.Fields(1).Name = "DateReport"
            tblTempService.Fields(1).Type = 7

            tblTempService.Fields(2).Name = "Duration"
            tblTempService.Fields(2).Type = 5

            tblTempService.Fields(3).Name = "AmountChanges"
            tblTempService.Fields(3).Type = 5

            tblTempService.Fields(4).Name = "ShouldHours"
            tblTempService.Fields(4).Type = 5

            tblTempService.Fields(5).Name = "VacCredit"
            tblTempService.Fields(5).Type = 5

            tblTempService.Fields(6).Name = "VacUsed"
            tblTempService.Fields(6).Type = 5

            tblTempService.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fills tblTempService1 with four columns: the person key, a 10-character PerfCode, a
    ''' 50-character PerfDescription and TotalHours with type code 5. Three of its four columns are
    ''' text, more than in any other temp layout in this file.
    ''' </summary>
    Private Sub CreatetblTempService1(ByVal sNewTable As String)
        Try
            ' Bound 3 gives four entries, at indexes 0 to 3.
            ReDim tblTempService1.Fields(3)
            tblTempService1.Name = sNewTable

            tblTempService1.Fields(0).Name = "TechnicalPersonS"
            tblTempService1.Fields(0).Type = adWChar
            tblTempService1.Fields(0).Len = 10

            ' PerfCode is 10 characters, the same width as the TechnicalPersonS key and as
            ' PerformanceType in the monthly layout.
            tblTempService1.Fields(1).Name = "PerfCode"
            tblTempService1.Fields(1).Type = adWChar
            tblTempService1.Fields(1).Len = 10

            tblTempService1.Fields(2).Name = "PerfDescription"
            tblTempService1.Fields(2).Type = adWChar
            tblTempService1.Fields(2).Len = 50

            tblTempService1.Fields(3).Name = "TotalHours"
            tblTempService1.Fields(3).Type = 5

            tblTempService1.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills ServiceTempIS with six columns. It is keyed by a 50-character Employee text instead of
    ''' the TechnicalPersonS key that the other temp layouts use. Five type code 5 columns follow:
    ''' FirstBalance, Duration, Should, OTUT and SecondBalance. Unlike the others, the builder's
    ''' name has no tbl prefix, matching its definition ServiceTempIS.
    ''' </summary>
    Private Sub CreatetServiceTempIS(ByVal sNewTable As String)
        Try
            ' Bound 5 gives indexes 0 to 5. As in the other builders, the earlier contents of
            ' ServiceTempIS are discarded.
            ReDim ServiceTempIS.Fields(5)
            ServiceTempIS.Name = sNewTable

            ' At 50 characters, Employee is five times the width of the TechnicalPersonS key in
            ' the other layouts.
            ServiceTempIS.Fields(0).Name = "Employee"
            ServiceTempIS.Fields(0).Type = adWChar
            ServiceTempIS.Fields(0).Len = 50

            ServiceTempIS.Fields(1).Name = "FirstBalance"
            ServiceTempIS.Fields(1).Type = 5

            ServiceTempIS.Fields(2).Name = "Duration"
            ServiceTempIS.Fields(2).Type = 5

            ServiceTempIS.Fields(3).Name = "Should"
            ServiceTempIS.Fields(3).Type = 5

            ServiceTempIS.Fields(4).Name = "OTUT"
            ServiceTempIS.Fields(4).Type = 5

            ServiceTempIS.Fields(5).Name = "SecondBalance"
            ServiceTempIS.Fields(5).Type = 5

            ServiceTempIS.SetDefault = False
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
