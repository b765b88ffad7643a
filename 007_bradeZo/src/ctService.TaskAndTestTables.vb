' Builds the in-memory schema descriptors for eighteen tables, each held in a descriptor field
' shared across the partial class ctService. Each private Make routine works on a single
' descriptor. It resizes the Fields and Indexes arrays with ReDim, writes the table name, then
' gives each column a name, a type code and, for fixed wide-character columns, a Len. Most
' routines then point their index at Nr and set SetDefault to False. A Fields slot number is the
' column's position, so each ReDim bound must equal the highest slot its routine writes. No
' routine reads another routine's descriptor, so they can run in any order, and every descriptor
' starts with an auto-increment Nr column in slot 0.
Imports melraNo

Partial Public Class ctService


    Private Sub MakePriority()
        ' ReDim without Preserve replaces the whole array, so calling this routine a second time
        ' throws away every earlier column entry and rebuilds it. Bound 2 gives three slots,
        ' numbered 0 to 2.
        ReDim Priority.Fields(2)
        ReDim Priority.Indexes(0)
        ' The inner Fields array is sized only after Indexes has been re-created. Resizing Indexes
        ' replaces its elements, so doing these two lines in the other order would discard the
        ' inner array that had just been allocated.
        ReDim Priority.Indexes(0).Fields(0)

        Priority.Name = "Priority"

        ' These members are written straight into slots that ReDim has just created. That works
        ' only when the element types are structures, because class elements would still be
        ' Nothing at this point and the assignment would fail.
        Priority.Fields(0).Name = "Nr"
        Priority.Fields(0).Type = 3
        ' Slot 0 is the auto-increment key column, and the single index defined below refers to it
        ' by name.
        Priority.Fields(0).AuotoInc = True

        Priority.Fields(1).Name = "Code"
        ' Wide-character columns carry a Len. The one-character width here matches the Priority
        ' columns of Task and Result and the TPriority column of MDetails.
        Priority.Fields(1).Type = adWChar
        Priority.Fields(1).Len = 1

        Priority.Fields(2).Name = "Description"
        Priority.Fields(2).Type = adWChar
        Priority.Fields(2).Len = 50

        Priority.Indexes(0).Name = "PrimaryKey"
        ' The index refers to its column by name rather than by slot, so renaming Nr in Fields(0)
        ' means changing this string as well.
        Priority.Indexes(0).Fields(0).Name = "Nr"
        ' The flag is set explicitly here. A routine that omits this line leaves the flag at
        ' whatever default the freshly ReDim'd element holds.
        Priority.Indexes(0).PrimaryKey = True

        ' Every routine in this file that assigns SetDefault assigns False.
        Priority.SetDefault = False
    End Sub

    ''' <summary>
    ''' Four slots (bound 3): the auto-increment Nr, EmpNr with the same type code 3 as Nr, and two
    ''' 100-wide character columns.
    ''' </summary>
    Private Sub MakeProjectLink()
        ReDim ProjectLink.Fields(3)
        ReDim ProjectLink.Indexes(0)
        ReDim ProjectLink.Indexes(0).Fields(0)

        ProjectLink.Name = "ProjectLink"

        ProjectLink.Fields(0).Name = "Nr"
        ProjectLink.Fields(0).Type = 3
        ProjectLink.Fields(0).AuotoInc = True

        ProjectLink.Fields(1).Name = "EmpNr"
        ProjectLink.Fields(1).Type = 3

        ' LinkDatabase and LinkPath are the only 100-wide columns in this routine, and both need
        ' Len set because their type is wide-character.
        ProjectLink.Fields(2).Name = "LinkDatabase"
        ProjectLink.Fields(2).Type = adWChar
        ProjectLink.Fields(2).Len = 100

        ProjectLink.Fields(3).Name = "LinkPath"
        ProjectLink.Fields(3).Type = adWChar
        ProjectLink.Fields(3).Len = 100

    End Sub

    ''' <summary>
    ''' Nine slots (bound 8). Their order, type codes and widths are identical to MainCostControl,
    ''' MainTestProcess and MainTask, so the four layouts stay alike only if a change is copied into
    ''' all four routines.
    ''' </summary>
    Private Sub MakeMainCostControl2()
        ReDim MainCostControl2.Fields(8)
        ReDim MainCostControl2.Indexes(0)
        ReDim MainCostControl2.Indexes(0).Fields(0)

        MainCostControl2.Name = "MainCostControl2"

        MainCostControl2.Fields(0).Name = "Nr"
        MainCostControl2.Fields(0).Type = 3
        MainCostControl2.Fields(0).AuotoInc = True

        MainCostControl2.Fields(1).Name = "Code"
        MainCostControl2.Fields(1).Type = adWChar
        ' All the wide-character columns here are 250 wide. MDetails and MStructure use 150 for
        ' Code, Group, SubGroup and Element.
        MainCostControl2.Fields(1).Len = 250

        MainCostControl2.Fields(2).Name = "Description"
        MainCostControl2.Fields(2).Type = adWChar
        MainCostControl2.Fields(2).Len = 250

        MainCostControl2.Fields(3).Name = "System"
        ' System and Kind are the only columns between Nr and Comments that take type code 3
        ' rather than a wide-character width.
        MainCostControl2.Fields(3).Type = 3

        MainCostControl2.Fields(4).Name = "Kind"
        MainCostControl2.Fields(4).Type = 3

        MainCostControl2.Fields(5).Name = "Group"
        MainCostControl2.Fields(5).Type = adWChar
        MainCostControl2.Fields(5).Len = 250

        MainCostControl2.Fields(6).Name = "SubGroup"
        MainCostControl2.Fields(6).Type = adWChar
        MainCostControl2.Fields(6).Len = 250

        MainCostControl2.Fields(7).Name = "Element"
        MainCostControl2.Fields(7).Type = adWChar
        MainCostControl2.Fields(7).Len = 250

        MainCostControl2.Fields(8).Name = "Comments"
        MainCostControl2.Fields(8).Type = adWChar
        MainCostControl2.Fields(8).Len = 250

        ' Only the name and column of the index are assigned here. The PrimaryKey flag keeps
        ' whatever value the element had after ReDim.
        MainCostControl2.Indexes(0).Name = "PrimaryKey"
        MainCostControl2.Indexes(0).Fields(0).Name = "Nr"

        MainCostControl2.SetDefault = False

    End Sub

    ''' <summary>
    ''' Eleven slots (bound 10). Apart from the two-step index setup, only type codes 3 and 5
    ''' appear, so no column in this routine sets a Len.
    ''' </summary>
    Private Sub MakeCostControl()
        ReDim CostControl.Fields(10)
        ReDim CostControl.Indexes(0)
        ReDim CostControl.Indexes(0).Fields(0)

        CostControl.Name = "CostControl"

        CostControl.Fields(0).Name = "Nr"
        CostControl.Fields(0).Type = 3
        CostControl.Fields(0).AuotoInc = True

        CostControl.Fields(1).Name = "Employee"
        CostControl.Fields(1).Type = 3

        CostControl.Fields(2).Name = "PerformanceType"
        CostControl.Fields(2).Type = 3

        CostControl.Fields(3).Name = "Rate"
        ' Slots 3 through 8, Rate to Difference, all use type code 5. Phase and Category go back
        ' to type code 3 after them.
        CostControl.Fields(3).Type = 5

        CostControl.Fields(4).Name = "Effort"
        CostControl.Fields(4).Type = 5

        CostControl.Fields(5).Name = "FixedCost"
        CostControl.Fields(5).Type = 5

        CostControl.Fields(6).Name = "Total"
        CostControl.Fields(6).Type = 5

        CostControl.Fields(7).Name = "ISValue"
        CostControl.Fields(7).Type = 5

        CostControl.Fields(8).Name = "Difference"
        CostControl.Fields(8).Type = 5

        CostControl.Fields(9).Name = "Phase"
        CostControl.Fields(9).Type = 3

        CostControl.Fields(10).Name = "Category"
        CostControl.Fields(10).Type = 3

        CostControl.Indexes(0).Name = "PrimaryKey"
        CostControl.Indexes(0).Fields(0).Name = "Nr"

        CostControl.SetDefault = False

    End Sub

    ''' <summary>
    ''' Uses the same nine-column layout as MainCostControl2. Name is the only value that tells the
    ''' two descriptors apart.
    ''' </summary>
    Private Sub MakeMainCostControl()
        ReDim MainCostControl.Fields(8)
        ReDim MainCostControl.Indexes(0)
        ReDim MainCostControl.Indexes(0).Fields(0)

        MainCostControl.Name = "MainCostControl"

        MainCostControl.Fields(0).Name = "Nr"
        MainCostControl.Fields(0).Type = 3
        MainCostControl.Fields(0).AuotoInc = True

        MainCostControl.Fields(1).Name = "Code"
        MainCostControl.Fields(1).Type = adWChar
        MainCostControl.Fields(1).Len = 250

        MainCostControl.Fields(2).Name = "Description"
        MainCostControl.Fields(2).Type = adWChar
        MainCostControl.Fields(2).Len = 250

        MainCostControl.Fields(3).Name = "System"
        MainCostControl.Fields(3).Type = 3

        MainCostControl.Fields(4).Name = "Kind"
        MainCostControl.Fields(4).Type = 3

        MainCostControl.Fields(5).Name = "Group"
        MainCostControl.Fields(5).Type = adWChar
        MainCostControl.Fields(5).Len = 250

        MainCostControl.Fields(6).Name = "SubGroup"
        MainCostControl.Fields(6).Type = adWChar
        MainCostControl.Fields(6).Len = 250

        MainCostControl.Fields(7).Name = "Element"
        MainCostControl.Fields(7).Type = adWChar
        MainCostControl.Fields(7).Len = 250

        MainCostControl.Fields(8).Name = "Comments"
        MainCostControl.Fields(8).Type = adWChar
        MainCostControl.Fields(8).Len = 250

        MainCostControl.Indexes(0).Name = "PrimaryKey"
        MainCostControl.Indexes(0).Fields(0).Name = "Nr"

        MainCostControl.SetDefault = False

    End Sub

    ''' <summary>
    ''' Three slots: Nr plus two 50-wide description columns of equal width.
    ''' </summary>
    Private Sub MakeStatusDefinition()
        ReDim StatusDefinition.Fields(2)
        ReDim StatusDefinition.Indexes(0)
        ReDim StatusDefinition.Indexes(0).Fields(0)

        StatusDefinition.Name = "StatusDefinition"

        StatusDefinition.Fields(0).Name = "Nr"
        StatusDefinition.Fields(0).Type = 3
        StatusDefinition.Fields(0).AuotoInc = True

        StatusDefinition.Fields(1).Name = "Description"
        StatusDefinition.Fields(1).Type = adWChar
        StatusDefinition.Fields(1).Len = 50

        StatusDefinition.Fields(2).Name = "Description2"
        StatusDefinition.Fields(2).Type = adWChar
        StatusDefinition.Fields(2).Len = 50

        StatusDefinition.Indexes(0).Name = "PrimaryKey"
        StatusDefinition.Indexes(0).Fields(0).Name = "Nr"
        ' This descriptor flags its Nr index as PrimaryKey, as do Priority, MVersion, TestProcess,
        ' Protocol, ResultOI, Invitation and Participant.
        StatusDefinition.Indexes(0).PrimaryKey = True

        StatusDefinition.SetDefault = False
    End Sub

    ''' <summary>
    ''' The smallest descriptor in this file, with two slots (bound 1): Nr and a single 50-wide
    ''' Description.
    ''' </summary>
    Private Sub MakeMVersion()
        ReDim MVersion.Fields(1)
        ReDim MVersion.Indexes(0)
        ReDim MVersion.Indexes(0).Fields(0)

        MVersion.Name = "MVersion"

        MVersion.Fields(0).Name = "Nr"
        MVersion.Fields(0).Type = 3
        MVersion.Fields(0).AuotoInc = True

        MVersion.Fields(1).Name = "Description"
        MVersion.Fields(1).Type = adWChar
        MVersion.Fields(1).Len = 50

        MVersion.Indexes(0).Name = "PrimaryKey"
        MVersion.Indexes(0).Fields(0).Name = "Nr"
        MVersion.Indexes(0).PrimaryKey = True

        MVersion.SetDefault = False
    End Sub

    ''' <summary>
    ''' Nine slots (bound 8) with the same layout as MainCostControl, MainCostControl2 and MainTask.
    ''' </summary>
    Private Sub MakeMainTestProcess()
        ReDim MainTestProcess.Fields(8)
        ReDim MainTestProcess.Indexes(0)
        ReDim MainTestProcess.Indexes(0).Fields(0)

        MainTestProcess.Name = "MainTestProcess"

        MainTestProcess.Fields(0).Name = "Nr"
        MainTestProcess.Fields(0).Type = 3
        MainTestProcess.Fields(0).AuotoInc = True

        MainTestProcess.Fields(1).Name = "Code"
        MainTestProcess.Fields(1).Type = adWChar
        MainTestProcess.Fields(1).Len = 250

        MainTestProcess.Fields(2).Name = "Description"
        MainTestProcess.Fields(2).Type = adWChar
        MainTestProcess.Fields(2).Len = 250

        MainTestProcess.Fields(3).Name = "System"
        MainTestProcess.Fields(3).Type = 3

        MainTestProcess.Fields(4).Name = "Kind"
        MainTestProcess.Fields(4).Type = 3

        MainTestProcess.Fields(5).Name = "Group"
        MainTestProcess.Fields(5).Type = adWChar
        MainTestProcess.Fields(5).Len = 250

        MainTestProcess.Fields(6).Name = "SubGroup"
        MainTestProcess.Fields(6).Type = adWChar
        MainTestProcess.Fields(6).Len = 250

        MainTestProcess.Fields(7).Name = "Element"
        MainTestProcess.Fields(7).Type = adWChar
        MainTestProcess.Fields(7).Len = 250

        MainTestProcess.Fields(8).Name = "Comments"
        MainTestProcess.Fields(8).Type = adWChar
        MainTestProcess.Fields(8).Len = 250

        MainTestProcess.Indexes(0).Name = "PrimaryKey"
        MainTestProcess.Indexes(0).Fields(0).Name = "Nr"

        MainTestProcess.SetDefault = False

    End Sub

    ''' <summary>
    ''' Seventeen slots (bound 16) laid out as two matching blocks. Slots 1 to 5 carry the P prefix
    ''' and slots 6 to 10 carry the T prefix, and both blocks use the same type sequence: 3, 7, 7,
    ''' 5, then long wide text.
    ''' </summary>
    Private Sub MakeTestProcess()
        ReDim TestProcess.Fields(16)
        ReDim TestProcess.Indexes(0)
        ReDim TestProcess.Indexes(0).Fields(0)

        TestProcess.Name = "TestProcess"

        TestProcess.Fields(0).Name = "Nr"
        TestProcess.Fields(0).Type = 3
        TestProcess.Fields(0).AuotoInc = True

        TestProcess.Fields(1).Name = "PResponsible"
        TestProcess.Fields(1).Type = 3

        TestProcess.Fields(2).Name = "PDueDate"
        TestProcess.Fields(2).Type = 7

        TestProcess.Fields(3).Name = "PDateDone"
        TestProcess.Fields(3).Type = 7

        TestProcess.Fields(4).Name = "PExpenditure"
        TestProcess.Fields(4).Type = 5

        TestProcess.Fields(5).Name = "PMemo"
        ' Long wide-text columns set no Len, unlike the fixed wide-character ones.
        TestProcess.Fields(5).Type = adLongVarWChar

        TestProcess.Fields(6).Name = "TResponsible"
        TestProcess.Fields(6).Type = 3

        TestProcess.Fields(7).Name = "TDueDate"
        TestProcess.Fields(7).Type = 7

        TestProcess.Fields(8).Name = "TDateDone"
        TestProcess.Fields(8).Type = 7

        TestProcess.Fields(9).Name = "TExpenditure"
        TestProcess.Fields(9).Type = 5

        TestProcess.Fields(10).Name = "TMemo"
        TestProcess.Fields(10).Type = adLongVarWChar

        ' TStatus is the only wide-character column inside the T block, and it is 20 wide. It has
        ' no counterpart in the P block.
        TestProcess.Fields(11).Name = "TStatus"
        TestProcess.Fields(11).Type = adWChar
        TestProcess.Fields(11).Len = 20

        ' ResultNr and OINr have the same names and type code as the two non-key columns of
        ' ResultOI.
        TestProcess.Fields(12).Name = "ResultNr"
        TestProcess.Fields(12).Type = 3

        TestProcess.Fields(13).Name = "OINr"
        TestProcess.Fields(13).Type = 3

        TestProcess.Fields(14).Name = "EmailSent"
        ' Boolean-typed columns such as EmailSent and Documents set no Len.
        TestProcess.Fields(14).Type = adBoolean

        TestProcess.Fields(15).Name = "Code"
        TestProcess.Fields(15).Type = adWChar
        TestProcess.Fields(15).Len = 50

        TestProcess.Fields(16).Name = "Documents"
        TestProcess.Fields(16).Type = adBoolean

        TestProcess.Indexes(0).Name = "PrimaryKey"
        TestProcess.Indexes(0).Fields(0).Name = "Nr"
        TestProcess.Indexes(0).PrimaryKey = True

        TestProcess.SetDefault = False

    End Sub

    ''' <summary>
    ''' Six slots (bound 5). Names, type codes and widths match Invitation slot for slot, so the two
    ''' descriptors differ only in Name.
    ''' </summary>
    Private Sub MakeProtocol()
        ReDim Protocol.Fields(5)
        ReDim Protocol.Indexes(0)
        ReDim Protocol.Indexes(0).Fields(0)

        Protocol.Name = "Protocol"

        Protocol.Fields(0).Name = "Nr"
        Protocol.Fields(0).Type = 3
        Protocol.Fields(0).AuotoInc = True

        Protocol.Fields(1).Name = "Meeting"
        Protocol.Fields(1).Type = 3

        Protocol.Fields(2).Name = "Title"
        Protocol.Fields(2).Type = adWChar
        Protocol.Fields(2).Len = 150

        Protocol.Fields(3).Name = "PlaceTime"
        Protocol.Fields(3).Type = adWChar
        Protocol.Fields(3).Len = 150

        ' Header and Footer are long wide-text columns with no Len, while Title and PlaceTime are
        ' fixed at 150.
        Protocol.Fields(4).Name = "Header"
        Protocol.Fields(4).Type = adLongVarWChar

        Protocol.Fields(5).Name = "Footer"
        Protocol.Fields(5).Type = adLongVarWChar

        Protocol.Indexes(0).Name = "PrimaryKey"
        Protocol.Indexes(0).Fields(0).Name = "Nr"
        Protocol.Indexes(0).PrimaryKey = True

        Protocol.SetDefault = False
    End Sub

    ''' <summary>
    ''' Nine slots (bound 8) with the same layout as MainCostControl, MainCostControl2 and
    ''' MainTestProcess.
    ''' </summary>
    Private Sub MakeMainTask()
        ReDim MainTask.Fields(8)
        ReDim MainTask.Indexes(0)
        ReDim MainTask.Indexes(0).Fields(0)

        MainTask.Name = "MainTask"

        MainTask.Fields(0).Name = "Nr"
        MainTask.Fields(0).Type = 3
        MainTask.Fields(0).AuotoInc = True

        MainTask.Fields(1).Name = "Code"
        MainTask.Fields(1).Type = adWChar
        MainTask.Fields(1).Len = 250

        MainTask.Fields(2).Name = "Description"
        MainTask.Fields(2).Type = adWChar
        MainTask.Fields(2).Len = 250

        MainTask.Fields(3).Name = "System"
        MainTask.Fields(3).Type = 3

        MainTask.Fields(4).Name = "Kind"
        MainTask.Fields(4).Type = 3

        MainTask.Fields(5).Name = "Group"
        MainTask.Fields(5).Type = adWChar
        MainTask.Fields(5).Len = 250

        MainTask.Fields(6).Name = "SubGroup"
        MainTask.Fields(6).Type = adWChar
        MainTask.Fields(6).Len = 250

        MainTask.Fields(7).Name = "Element"
        MainTask.Fields(7).Type = adWChar
        MainTask.Fields(7).Len = 250

        MainTask.Fields(8).Name = "Comments"
        MainTask.Fields(8).Type = adWChar
        MainTask.Fields(8).Len = 250

        MainTask.Indexes(0).Name = "PrimaryKey"
        MainTask.Indexes(0).Fields(0).Name = "Nr"

        MainTask.SetDefault = False
    End Sub

    ''' <summary>
    ''' Eighteen slots (bound 17). Code, Group, SubGroup and Element are 150 wide while Description
    ''' stays at 250, and Duration is a 100-wide text column rather than a numeric one.
    ''' </summary>
    Private Sub MakeMDetails()
        ReDim MDetails.Fields(17)
        ReDim MDetails.Indexes(0)
        ReDim MDetails.Indexes(0).Fields(0)

        MDetails.Name = "MDetails"

        MDetails.Fields(0).Name = "Nr"
        MDetails.Fields(0).Type = 3
        MDetails.Fields(0).AuotoInc = True

        MDetails.Fields(1).Name = "Code"
        MDetails.Fields(1).Type = adWChar
        MDetails.Fields(1).Len = 150

        MDetails.Fields(2).Name = "Description"
        MDetails.Fields(2).Type = adWChar
        MDetails.Fields(2).Len = 250

        MDetails.Fields(3).Name = "System"
        MDetails.Fields(3).Type = 3

        MDetails.Fields(4).Name = "Kind"
        MDetails.Fields(4).Type = 3

        MDetails.Fields(5).Name = "Group"
        MDetails.Fields(5).Type = adWChar
        MDetails.Fields(5).Len = 150

        MDetails.Fields(6).Name = "SubGroup"
        MDetails.Fields(6).Type = adWChar
        MDetails.Fields(6).Len = 150

        MDetails.Fields(7).Name = "Element"
        MDetails.Fields(7).Type = adWChar
        MDetails.Fields(7).Len = 150

        MDetails.Fields(8).Name = "Meeting"
        MDetails.Fields(8).Type = 3

        MDetails.Fields(9).Name = "PResponsible"
        MDetails.Fields(9).Type = 3

        MDetails.Fields(10).Name = "PNote"
        MDetails.Fields(10).Type = adLongVarWChar

        ' PTime and TDueDate are the two columns here with type code 7.
        MDetails.Fields(11).Name = "PTime"
        MDetails.Fields(11).Type = 7

        MDetails.Fields(12).Name = "TResponsible"
        MDetails.Fields(12).Type = 3

        MDetails.Fields(13).Name = "TNote"
        MDetails.Fields(13).Type = adLongVarWChar

        ' TPositionType and TPriority are one character wide, the same width as Priority.Code.
        MDetails.Fields(14).Name = "TPositionType"
        MDetails.Fields(14).Type = adWChar
        MDetails.Fields(14).Len = 1

        MDetails.Fields(15).Name = "TDueDate"
        MDetails.Fields(15).Type = 7

        MDetails.Fields(16).Name = "TPriority"
        MDetails.Fields(16).Type = adWChar
        MDetails.Fields(16).Len = 1

        MDetails.Fields(17).Name = "Duration"
        MDetails.Fields(17).Type = adWChar
        MDetails.Fields(17).Len = 100

        MDetails.Indexes(0).Name = "PrimaryKey"
        MDetails.Indexes(0).Fields(0).Name = "Nr"

        MDetails.SetDefault = False
    End Sub

    ''' <summary>
    ''' Three slots (bound 2): Nr plus ResultNr and OINr, both with type code 3.
    ''' </summary>
    Private Sub MakeResultOI()
        ReDim ResultOI.Fields(2)
        ReDim ResultOI.Indexes(0)
        ReDim ResultOI.Indexes(0).Fields(0)

        ResultOI.Name = "ResultOI"

        ResultOI.Fields(0).Name = "Nr"
        ResultOI.Fields(0).Type = 3
        ResultOI.Fields(0).AuotoInc = True

        ResultOI.Fields(1).Name = "ResultNr"
        ResultOI.Fields(1).Type = 3

        ResultOI.Fields(2).Name = "OINr"
        ResultOI.Fields(2).Type = 3

        ResultOI.Indexes(0).Name = "PrimaryKey"
        ResultOI.Indexes(0).Fields(0).Name = "Nr"
        ResultOI.Indexes(0).PrimaryKey = True

        ResultOI.SetDefault = False
    End Sub

    ''' <summary>
    ''' Twenty-six slots (bound 25), the largest descriptor in this file. To add a column, raise
    ''' this bound before writing the new slot; writing Fields(26) while the bound is 25 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub MakeTask()
        ReDim Task.Fields(25)
        ReDim Task.Indexes(0)
        ReDim Task.Indexes(0).Fields(0)

        Task.Name = "Task"

        Task.Fields(0).Name = "Nr"
        Task.Fields(0).Type = 3
        Task.Fields(0).AuotoInc = True

        Task.Fields(1).Name = "Show"
        Task.Fields(1).Type = adWChar
        Task.Fields(1).Len = 1

        Task.Fields(2).Name = "EntryDate"
        Task.Fields(2).Type = 7

        Task.Fields(3).Name = "Deadline"
        Task.Fields(3).Type = 7

        Task.Fields(4).Name = "ActualEndDate"
        Task.Fields(4).Type = 7

        Task.Fields(5).Name = "PlannedEndDate"
        Task.Fields(5).Type = 7

        Task.Fields(6).Name = "Description"
        Task.Fields(6).Type = adWChar
        Task.Fields(6).Len = 150

        Task.Fields(7).Name = "Responsible"
        Task.Fields(7).Type = 3

        Task.Fields(8).Name = "Introduction"
        Task.Fields(8).Type = adLongVarWChar

        Task.Fields(9).Name = "TaskDescription"
        Task.Fields(9).Type = adLongVarWChar

        Task.Fields(10).Name = "DeliverableDescription"
        Task.Fields(10).Type = adLongVarWChar

        ' Slots 11 to 14 hold the four type-5 columns, in IS and Target pairs. RevisedExpenditure
        ' and RevisedCost in slots 17 and 18 use the same code.
        Task.Fields(11).Name = "ManHoursIS"
        Task.Fields(11).Type = 5

        Task.Fields(12).Name = "ManHoursTarget"
        Task.Fields(12).Type = 5

        Task.Fields(13).Name = "CostIS"
        Task.Fields(13).Type = 5

        Task.Fields(14).Name = "CostTarget"
        Task.Fields(14).Type = 5

        Task.Fields(15).Name = "Priority"
        Task.Fields(15).Type = adWChar
        Task.Fields(15).Len = 1

        Task.Fields(16).Name = "RevisedDueDate"
        Task.Fields(16).Type = 7

        Task.Fields(17).Name = "RevisedExpenditure"
        Task.Fields(17).Type = 5

        Task.Fields(18).Name = "RevisedCost"
        Task.Fields(18).Type = 5

        Task.Fields(19).Name = "DateEdited"
        Task.Fields(19).Type = 7

        Task.Fields(20).Name = "EnteredBy"
        Task.Fields(20).Type = 3

        Task.Fields(21).Name = "EditedBy"
        Task.Fields(21).Type = 3

        ' Code is 50 wide here and in Result and TestProcess. The Main routines use 250 for their
        ' Code column.
        Task.Fields(22).Name = "Code"
        Task.Fields(22).Type = adWChar
        Task.Fields(22).Len = 50

        Task.Fields(23).Name = "Documents"
        Task.Fields(23).Type = adBoolean

        Task.Fields(24).Name = "Initials"
        Task.Fields(24).Type = adWChar
        Task.Fields(24).Len = 100

        ' TaskNr takes the last slot, so the ReDim bound of 25 at the top of the routine has to
        ' stay in step with it.
        Task.Fields(25).Name = "TaskNr"
        Task.Fields(25).Type = 3
        
        Task.Indexes(0).Name = "PrimaryKey"
        Task.Indexes(0).Fields(0).Name = "Nr"

        Task.SetDefault = False
    End Sub

    ''' <summary>
    ''' Twelve slots (bound 11). The first eight follow the MDetails widths (Code, Group, SubGroup
    ''' and Element at 150, Description at 250), followed by Notes, Meeting, Responsible and
    ''' TimeString.
    ''' </summary>
    Private Sub MakeMStructure()
        ReDim MStructure.Fields(11)
        ReDim MStructure.Indexes(0)
        ReDim MStructure.Indexes(0).Fields(0)

        MStructure.Name = "MStructure"

        MStructure.Fields(0).Name = "Nr"
        MStructure.Fields(0).Type = 3
        MStructure.Fields(0).AuotoInc = True

        MStructure.Fields(1).Name = "Code"
        MStructure.Fields(1).Type = adWChar
        MStructure.Fields(1).Len = 150

        MStructure.Fields(2).Name = "Description"
        MStructure.Fields(2).Type = adWChar
        MStructure.Fields(2).Len = 250

        MStructure.Fields(3).Name = "System"
        MStructure.Fields(3).Type = 3

        MStructure.Fields(4).Name = "Kind"
        MStructure.Fields(4).Type = 3

        MStructure.Fields(5).Name = "Group"
        MStructure.Fields(5).Type = adWChar
        MStructure.Fields(5).Len = 150

        MStructure.Fields(6).Name = "SubGroup"
        MStructure.Fields(6).Type = adWChar
        MStructure.Fields(6).Len = 150

        MStructure.Fields(7).Name = "Element"
        MStructure.Fields(7).Type = adWChar
        MStructure.Fields(7).Len = 150

        ' Notes is the only long wide-text column in this descriptor, so it is the only text
        ' column without a Len.
        MStructure.Fields(8).Name = "Notes"
        MStructure.Fields(8).Type = adLongVarWChar

        MStructure.Fields(9).Name = "Meeting"
        MStructure.Fields(9).Type = 3

        MStructure.Fields(10).Name = "Responsible"
        MStructure.Fields(10).Type = 3

        MStructure.Fields(11).Name = "TimeString"
        MStructure.Fields(11).Type = adWChar
        MStructure.Fields(11).Len = 150

        MStructure.Indexes(0).Name = "PrimaryKey"
        MStructure.Indexes(0).Fields(0).Name = "Nr"

        MStructure.SetDefault = False
    End Sub

    ''' <summary>
    ''' Six slots (bound 5) matching Protocol column for column. A change to one layout has to be
    ''' copied to the other to keep them alike.
    ''' </summary>
    Private Sub MakeInvitation()
        ReDim Invitation.Fields(5)
        ReDim Invitation.Indexes(0)
        ReDim Invitation.Indexes(0).Fields(0)

        Invitation.Name = "Invitation"

        Invitation.Fields(0).Name = "Nr"
        Invitation.Fields(0).Type = 3
        Invitation.Fields(0).AuotoInc = True

        Invitation.Fields(1).Name = "Meeting"
        Invitation.Fields(1).Type = 3

        Invitation.Fields(2).Name = "Title"
        Invitation.Fields(2).Type = adWChar
        Invitation.Fields(2).Len = 150

        Invitation.Fields(3).Name = "PlaceTime"
        Invitation.Fields(3).Type = adWChar
        Invitation.Fields(3).Len = 150

        Invitation.Fields(4).Name = "Header"
        Invitation.Fields(4).Type = adLongVarWChar

        Invitation.Fields(5).Name = "Footer"
        Invitation.Fields(5).Type = adLongVarWChar

        Invitation.Indexes(0).Name = "PrimaryKey"
        Invitation.Indexes(0).Fields(0).Name = "Nr"
        Invitation.Indexes(0).PrimaryKey = True

        Invitation.SetDefault = False
    End Sub

    ''' <summary>
    ''' Three slots (bound 2). The column in slot 2 has the same name as the table, and both it and
    ''' Meeting use type code 3.
    ''' </summary>
    Private Sub MakeParticipant()
        ReDim Participant.Fields(2)
        ReDim Participant.Indexes(0)
        ReDim Participant.Indexes(0).Fields(0)

        Participant.Name = "Participant"

        Participant.Fields(0).Name = "Nr"
        Participant.Fields(0).Type = 3
        Participant.Fields(0).AuotoInc = True

        Participant.Fields(1).Name = "Meeting"
        Participant.Fields(1).Type = 3

        Participant.Fields(2).Name = "Participant"
        Participant.Fields(2).Type = 3

        Participant.Indexes(0).Name = "PrimaryKey"
        Participant.Indexes(0).Fields(0).Name = "Nr"
        Participant.Indexes(0).PrimaryKey = True

        Participant.SetDefault = False
    End Sub

    ''' <summary>
    ''' Eighteen slots (bound 17). Task and Result share eleven column names with the same types and
    ''' widths, but after Deadline those columns sit in different slots, so slot offsets cannot be
    ''' reused between the two.
    ''' </summary>
    Private Sub MakeResult()
        ReDim Result.Fields(17)
        ReDim Result.Indexes(0)
        ReDim Result.Indexes(0).Fields(0)

        Result.Name = "Result"

        Result.Fields(0).Name = "Nr"
        Result.Fields(0).Type = 3
        Result.Fields(0).AuotoInc = True

        Result.Fields(1).Name = "Show"
        Result.Fields(1).Type = adWChar
        Result.Fields(1).Len = 1

        Result.Fields(2).Name = "EntryDate"
        Result.Fields(2).Type = 7

        Result.Fields(3).Name = "Deadline"
        Result.Fields(3).Type = 7

        Result.Fields(4).Name = "DateDone"
        Result.Fields(4).Type = 7

        Result.Fields(5).Name = "Title"
        Result.Fields(5).Type = adWChar
        Result.Fields(5).Len = 150

        Result.Fields(6).Name = "Comments"
        Result.Fields(6).Type = adLongVarWChar

        Result.Fields(7).Name = "Responsible"
        Result.Fields(7).Type = 3

        Result.Fields(8).Name = "Requestor"
        Result.Fields(8).Type = 3

        Result.Fields(9).Name = "Priority"
        Result.Fields(9).Type = adWChar
        Result.Fields(9).Len = 1

        Result.Fields(10).Name = "Version"
        Result.Fields(10).Type = adWChar
        Result.Fields(10).Len = 50

        ' DateEntered exists alongside EntryDate in slot 2, and both use type code 7.
        Result.Fields(11).Name = "DateEntered"
        Result.Fields(11).Type = 7

        Result.Fields(12).Name = "DateEdited"
        Result.Fields(12).Type = 7

        Result.Fields(13).Name = "EnteredBy"
        Result.Fields(13).Type = 3

        Result.Fields(14).Name = "EditedBy"
        Result.Fields(14).Type = 3

        Result.Fields(15).Name = "Code"
        Result.Fields(15).Type = adWChar
        Result.Fields(15).Len = 50

        Result.Fields(16).Name = "Documents"
        Result.Fields(16).Type = adBoolean

        ' Initials takes the last slot, 17, which matches the ReDim bound at the top of the
        ' routine. It is 100 wide, the same as in Task.
        Result.Fields(17).Name = "Initials"
        Result.Fields(17).Type = adWChar
        Result.Fields(17).Len = 100

        Result.Indexes(0).Name = "PrimaryKey"
        Result.Indexes(0).Fields(0).Name = "Nr"

        Result.SetDefault = False
    End Sub

End Class
