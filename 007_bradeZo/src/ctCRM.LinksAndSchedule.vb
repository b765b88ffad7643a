' Builds the in-memory definitions of several link, lookup and scheduling tables. Each method
' gives one class-level definition its table name, its ordered fields with ADO data types (plus
' lengths for text), and its indexes with a primary-key flag. Every method follows the same order:
' ReDim the Fields and Indexes arrays, ReDim each index's own Fields array, then fill the slots by
' position. ReDim takes an upper bound, so ReDim X.Fields(2) yields the three slots 0 to 2.
' Without Preserve, running a method again discards what was there before. Each method ends by
' setting a SetDefault flag to False, and the two schedule methods size NotesText from
' g_nDatabaseType.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports melraNo.innGlobal

Partial Public Class ctCRM

    ''' <summary>
    ''' Defines a three-column link table between title and salutation numbers. Nr is the primary
    ''' key, each side has its own lookup index, and a fourth index covers both sides together.
    ''' </summary>
    Private Sub MakeTitleSaluLink()
        ' With On Error Resume Next, an assignment to a slot beyond the ReDim bounds is skipped
        ' silently instead of raising. A field added without raising the bound therefore just goes
        ' missing from the definition; the same holds in every method here except
        ' CompanyPlanSchedule.
        On Error Resume Next
        ' Indexes must be sized before each element's Fields array, because ReDim of the outer
        ' array replaces its elements and would drop any Fields arrays sized earlier.
        ReDim TitleSaluLink.Fields(2)
        ReDim TitleSaluLink.Indexes(3)
        ' Each index's Fields array gets its column count minus one as upper bound: indexes 0 to 2
        ' hold one column each, so they get 0, and index 3 holds the pair TitleNr, SaluNr, so it
        ' gets 1.
        ReDim TitleSaluLink.Indexes(0).Fields(0)
        ReDim TitleSaluLink.Indexes(1).Fields(0)
        ReDim TitleSaluLink.Indexes(2).Fields(0)
        ReDim TitleSaluLink.Indexes(3).Fields(1)
        TitleSaluLink.Name = "TitleSaluLink"
        TitleSaluLink.Fields(0).Name = "Nr"
        TitleSaluLink.Fields(0).Type = DataTypeEnum.adInteger

        TitleSaluLink.Fields(1).Name = "TitleNr"
        TitleSaluLink.Fields(1).Type = DataTypeEnum.adInteger

        TitleSaluLink.Fields(2).Name = "SaluNr"
        TitleSaluLink.Fields(2).Type = DataTypeEnum.adInteger

        TitleSaluLink.Indexes(0).Name = "PrimaryKey"
        TitleSaluLink.Indexes(0).Fields(0).Name = "Nr"
        TitleSaluLink.Indexes(0).PrimaryKey = True

        TitleSaluLink.Indexes(1).Name = "TitleNrKey"
        TitleSaluLink.Indexes(1).Fields(0).Name = "TitleNr"
        TitleSaluLink.Indexes(1).PrimaryKey = False

        TitleSaluLink.Indexes(2).Name = "SaluNrKey"
        TitleSaluLink.Indexes(2).Fields(0).Name = "SaluNr"
        TitleSaluLink.Indexes(2).PrimaryKey = False

        ' TSNrKey is flagged non-primary, and nothing in this definition marks the TitleNr and
        ' SaluNr pair as unique; uniqueness is declared only for Nr.
        TitleSaluLink.Indexes(3).Name = "TSNrKey"
        TitleSaluLink.Indexes(3).Fields(0).Name = "TitleNr"
        TitleSaluLink.Indexes(3).Fields(1).Name = "SaluNr"
        TitleSaluLink.Indexes(3).PrimaryKey = False

        Defaults.SetDefault = False
    End Sub

    ''' <summary>
    ''' Defines a parent-child link table with integer Nr, Parent and Child columns. The primary key
    ''' is the Parent and Child pair rather than Nr, so (5, 9) can appear once while (5, 10) and (9,
    ''' 5) are separate rows.
    ''' </summary>
    Private Sub MakeParentChildList()
        On Error Resume Next
        ReDim ParentChildList.Fields(2)
        ReDim ParentChildList.Indexes(2)
        ' The primary key needs two column slots, hence upper bound 1, while ParentKey and
        ' ChildKey each need one.
        ReDim ParentChildList.Indexes(0).Fields(1)
        ReDim ParentChildList.Indexes(1).Fields(0)
        ReDim ParentChildList.Indexes(2).Fields(0)
        ParentChildList.Name = "ParentChildList"

        ParentChildList.Fields(0).Name = "Nr"
        ParentChildList.Fields(0).Type = DataTypeEnum.adInteger

        ParentChildList.Fields(1).Name = "Parent"
        ParentChildList.Fields(1).Type = DataTypeEnum.adInteger

        ParentChildList.Fields(2).Name = "Child"
        ParentChildList.Fields(2).Type = DataTypeEnum.adInteger

        ' Nr is part of no index at all, although it is the first field.
        ParentChildList.Indexes(0).Name = "PrimaryKey"
        ParentChildList.Indexes(0).Fields(0).Name = "Parent"
        ParentChildList.Indexes(0).Fields(1).Name = "Child"
        ParentChildList.Indexes(0).PrimaryKey = True

        ' ParentKey and ChildKey each cover one column, so either side can be searched alone; the
        ' composite key leads with Parent, which leaves Child without a leading-column index
        ' unless ChildKey is kept.
        ParentChildList.Indexes(1).Name = "ParentKey"
        ParentChildList.Indexes(1).Fields(0).Name = "Parent"
        ParentChildList.Indexes(1).PrimaryKey = False

        ParentChildList.Indexes(2).Name = "ChildKey"
        ParentChildList.Indexes(2).Fields(0).Name = "Child"
        ParentChildList.Indexes(2).PrimaryKey = False

        Defaults.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines the Report Names table, whose name contains a space. Its fourteen fields are module
    ''' and report numbers, an auto-incremented Key, text columns for name, path, filename and
    ''' remarks, flags and a copy count for printing, and entered/updated audit columns.
    ''' </summary>
    Private Sub MakeReportNames()
        On Error Resume Next
        ' Fields(13) gives slots 0 to 13, matching the fourteen assignments below; the primary key
        ' has three columns, hence Fields(2) on index 0.
        ReDim ReportNames.Fields(13)
        ReDim ReportNames.Indexes(2)
        ReDim ReportNames.Indexes(0).Fields(2)
        ReDim ReportNames.Indexes(1).Fields(0)
        ReDim ReportNames.Indexes(2).Fields(0)

        ReportNames.Name = "Report Names"
        ReportNames.Fields(0).Name = "Module"
        ReportNames.Fields(0).Type = DataTypeEnum.adSmallInt

        ReportNames.Fields(1).Name = "Report"
        ReportNames.Fields(1).Type = DataTypeEnum.adSmallInt

        ReportNames.Fields(2).Name = "Key"
        ReportNames.Fields(2).Type = DataTypeEnum.adInteger
        ' Key carries the AuotoInc flag and is also the last column of the primary key (Module,
        ' Report, Key). Two rows for module 1, report 2 are therefore told apart only by Key.
        ReportNames.Fields(2).AuotoInc = True

        ReportNames.Fields(3).Name = "Name"
        ' Text columns use adWChar with Len as the width: 30 here, 250 for Path, 150 for Filename
        ' and 50 for Remarks.
        ReportNames.Fields(3).Type = adWChar
        ReportNames.Fields(3).Len = 30

        ReportNames.Fields(4).Name = "Path"
        ReportNames.Fields(4).Type = adWChar
        ReportNames.Fields(4).Len = 250

        ReportNames.Fields(5).Name = "Filename"
        ReportNames.Fields(5).Type = adWChar
        ReportNames.Fields(5).Len = 150

        ReportNames.Fields(6).Name = "Remarks"
        ReportNames.Fields(6).Type = adWChar
        ReportNames.Fields(6).Len = 50

        ReportNames.Fields(7).Name = "Default"
        ReportNames.Fields(7).Type = adBoolean

        ReportNames.Fields(8).Name = "Copies"
        ReportNames.Fields(8).Type = DataTypeEnum.adSmallInt

        ReportNames.Fields(9).Name = "UseSelectedPrinter"
        ReportNames.Fields(9).Type = adBoolean

        ' The four audit columns Date Entered, Entered By, Date Updated and Updated By recur in
        ' MLA006 with the same types and 10-character user fields.
        ReportNames.Fields(10).Name = "Date Entered"
        ReportNames.Fields(10).Type = DataTypeEnum.adDate

        ReportNames.Fields(11).Name = "Entered By"
        ReportNames.Fields(11).Type = adWChar
        ReportNames.Fields(11).Len = 10

        ReportNames.Fields(12).Name = "Date Updated"
        ReportNames.Fields(12).Type = DataTypeEnum.adDate

        ReportNames.Fields(13).Name = "Updated By"
        ReportNames.Fields(13).Type = adWChar
        ReportNames.Fields(13).Len = 10

        ReportNames.Indexes(0).Name = "PrimaryKey"
        ReportNames.Indexes(0).Fields(0).Name = "Module"
        ReportNames.Indexes(0).Fields(1).Name = "Report"
        ReportNames.Indexes(0).Fields(2).Name = "Key"
        ReportNames.Indexes(0).PrimaryKey = True

        ' NameKey and FilenameKey are non-primary single-column indexes for lookups by report name
        ' or by file name; neither is flagged as unique here.
        ReportNames.Indexes(1).Name = "NameKey"
        ReportNames.Indexes(1).Fields(0).Name = "Name"
        ReportNames.Indexes(1).PrimaryKey = False

        ReportNames.Indexes(2).Name = "FilenameKey"
        ReportNames.Indexes(2).Fields(0).Name = "Filename"
        ReportNames.Indexes(2).PrimaryKey = False

        Defaults.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines MLA006 with two integer key columns and the four audit columns. The composite
    ''' primary key is ADiseaseNum then ADiseaseName, and each of the two columns also gets its own
    ''' non-primary index.
    ''' </summary>
    Private Sub MakeMLA006()
        On Error Resume Next
        ReDim MLA006.Fields(5)
        ReDim MLA006.Indexes(2)
        ' The composite key needs two slots, so upper bound 1; the two single-column indexes get
        ' 0.
        ReDim MLA006.Indexes(0).Fields(1)
        ReDim MLA006.Indexes(1).Fields(0)
        ReDim MLA006.Indexes(2).Fields(0)

        MLA006.Name = "MLA006"

        MLA006.Fields(0).Name = "ADiseaseNum"
        MLA006.Fields(0).Type = DataTypeEnum.adInteger

        MLA006.Fields(1).Name = "ADiseaseName"
        MLA006.Fields(1).Type = DataTypeEnum.adInteger


        MLA006.Fields(2).Name = "Date Entered"
        MLA006.Fields(2).Type = DataTypeEnum.adDate

        MLA006.Fields(3).Name = "Entered By"
        MLA006.Fields(3).Type = adWChar
        MLA006.Fields(3).Len = 10

        MLA006.Fields(4).Name = "Date Updated"
        MLA006.Fields(4).Type = DataTypeEnum.adDate

        MLA006.Fields(5).Name = "Updated By"
        MLA006.Fields(5).Type = adWChar
        MLA006.Fields(5).Len = 10

        MLA006.Indexes(0).Name = "PrimaryKey"
        MLA006.Indexes(0).Fields(0).Name = "ADiseaseNum"
        MLA006.Indexes(0).Fields(1).Name = "ADiseaseName"
        MLA006.Indexes(0).PrimaryKey = True

        MLA006.Indexes(1).Name = "ADiseaseNameKey"
        MLA006.Indexes(1).Fields(0).Name = "ADiseaseName"
        MLA006.Indexes(1).PrimaryKey = False

        MLA006.Indexes(2).Name = "ADiseaseNumKey"
        MLA006.Indexes(2).Fields(0).Name = "ADiseaseNum"
        MLA006.Indexes(2).PrimaryKey = False

        Defaults.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines the Area lookup table, with an auto-incremented Nr as primary key and a 20-character
    ''' Area text that has its own index for lookups by text.
    ''' </summary>
    Private Sub MakeArea()
        On Error Resume Next
        ReDim Area.Fields(1)
        ReDim Area.Indexes(1)
        ReDim Area.Indexes(0).Fields(0)
        ReDim Area.Indexes(1).Fields(0)

        Area.Name = "Area"
        Area.Fields(0).Name = "Nr"
        Area.Fields(0).Type = DataTypeEnum.adInteger
        Area.Fields(0).AuotoInc = True

        Area.Fields(1).Name = "Area"
        Area.Fields(1).Type = adWChar
        Area.Fields(1).Len = 20


        Area.Indexes(0).Name = "PrimaryKey"
        Area.Indexes(0).Fields(0).Name = "Nr"
        Area.Indexes(0).PrimaryKey = True

        Area.Indexes(1).Name = "AreaKey"
        Area.Indexes(1).Fields(0).Name = "Area"
        Area.Indexes(1).PrimaryKey = False

        Defaults.SetDefault = False

    End Sub

    ''' <summary>
    ''' Defines DefineObjectfields, which pairs a 100-character Objectfield text with a
    ''' 100-character Addressfield text under an integer DefNr key. Only Objectfield has a secondary
    ''' index.
    ''' </summary>
    Private Sub MakeDefineObjectfields()
        On Error Resume Next
        ReDim DefineObjectfields.Fields(2)
        ReDim DefineObjectfields.Indexes(1)
        ReDim DefineObjectfields.Indexes(0).Fields(0)
        ReDim DefineObjectfields.Indexes(1).Fields(0)

        DefineObjectfields.Name = "DefineObjectfields"

        DefineObjectfields.Fields(0).Name = "DefNr"
        DefineObjectfields.Fields(0).Type = DataTypeEnum.adInteger

        DefineObjectfields.Fields(1).Name = "Objectfield"
        DefineObjectfields.Fields(1).Type = adWChar
        DefineObjectfields.Fields(1).Len = 100

        DefineObjectfields.Fields(2).Name = "Addressfield"
        DefineObjectfields.Fields(2).Type = adWChar
        DefineObjectfields.Fields(2).Len = 100


        ' Unlike the other definitions, the primary index here is named DefNrKey rather than
        ' PrimaryKey; only its PrimaryKey flag marks it as primary.
        DefineObjectfields.Indexes(0).Name = "DefNrKey"
        DefineObjectfields.Indexes(0).Fields(0).Name = "DefNr"
        DefineObjectfields.Indexes(0).PrimaryKey = True

        DefineObjectfields.Indexes(1).Name = "Objectfieldkey"
        DefineObjectfields.Indexes(1).Fields(0).Name = "Objectfield"
        DefineObjectfields.Indexes(1).PrimaryKey = False

        Defaults.SetDefault = False

    End Sub
    ''' <summary>
    ''' Defines CRM_Activity as a code-text lookup: a 6-character Code primary key and a
    ''' 250-character Text. CompanyCRM_TableA, CompanyCRM_TableB and CompanyCRM_TableC build the
    ''' same layout under their own table names.
    ''' </summary>
    Private Sub CompanyCRM_Activity()
        On Error Resume Next

        ' Two field slots and one single-column index, so every upper bound here is 1 or 0.
        ReDim CRM_Activity.Fields(1)
        ReDim CRM_Activity.Indexes(0)
        ReDim CRM_Activity.Indexes(0).Fields(0)

        CRM_Activity.Name = "CRM_Activity"
        CRM_Activity.Fields(0).Name = "Code"
        CRM_Activity.Fields(0).Type = adWChar
        CRM_Activity.Fields(0).Len = 6

        CRM_Activity.Fields(1).Name = "Text"
        CRM_Activity.Fields(1).Type = adWChar
        CRM_Activity.Fields(1).Len = 250

        CRM_Activity.Indexes(0).Name = "PrimaryKey"
        CRM_Activity.Indexes(0).Fields(0).Name = "Code"
        CRM_Activity.Indexes(0).PrimaryKey = True

        CRM_Activity.SetDefault = False


    End Sub
    ''' <summary>
    ''' Same code-text layout as CRM_Activity, stored as CRM_TableA. Each of these lookup methods
    ''' writes its own member, so changing one definition leaves the others as they are.
    ''' </summary>
    Private Sub CompanyCRM_TableA()
        On Error Resume Next

        ReDim CRM_TableA.Fields(1)
        ReDim CRM_TableA.Indexes(0)
        ReDim CRM_TableA.Indexes(0).Fields(0)

        CRM_TableA.Name = "CRM_TableA"
        CRM_TableA.Fields(0).Name = "Code"
        CRM_TableA.Fields(0).Type = adWChar
        CRM_TableA.Fields(0).Len = 6

        CRM_TableA.Fields(1).Name = "Text"
        CRM_TableA.Fields(1).Type = adWChar
        CRM_TableA.Fields(1).Len = 250

        CRM_TableA.Indexes(0).Name = "PrimaryKey"
        CRM_TableA.Indexes(0).Fields(0).Name = "Code"
        CRM_TableA.Indexes(0).PrimaryKey = True

        CRM_TableA.SetDefault = False
    End Sub

    ''' <summary>
    ''' Defines the PlanSchedule table with 51 fields and a single primary key on the
    ''' auto-incremented Nr. This method has no On Error Resume Next, so an error here, such as a
    ''' slot past the bound, raises to the caller instead of being skipped.
    ''' </summary>
    Private Sub CompanyPlanSchedule()
        ' Fields(50) gives slots 0 to 50, one for each of the 51 assignments below; a new field
        ' needs this bound raised first.
        ReDim PlanSchedule.Fields(50)
        ReDim PlanSchedule.Indexes(0)
        ReDim PlanSchedule.Indexes(0).Fields(0)

        PlanSchedule.Name = "PlanSchedule"
        PlanSchedule.Fields(0).Name = "Nr"
        PlanSchedule.Fields(0).Type = DataTypeEnum.adInteger
        PlanSchedule.Fields(0).AuotoInc = True

        PlanSchedule.Fields(1).Name = "TechnicalPerson"
        PlanSchedule.Fields(1).Type = adWChar
        PlanSchedule.Fields(1).Len = 10

        PlanSchedule.Fields(2).Name = "PlanDate"
        PlanSchedule.Fields(2).Type = DataTypeEnum.adDate

        PlanSchedule.Fields(3).Name = "PlanTimeFrom"
        PlanSchedule.Fields(3).Type = DataTypeEnum.adDate

        PlanSchedule.Fields(4).Name = "PlanTimeTo"
        PlanSchedule.Fields(4).Type = DataTypeEnum.adDate

        PlanSchedule.Fields(5).Name = "Duration"
        PlanSchedule.Fields(5).Type = DataTypeEnum.adDouble

        ' NotesText is 500 characters when g_nDatabaseType equals 1 and 250 for any other value,
        ' including 0. Both branches set the same name and type, so only Len depends on the flag.
        If g_nDatabaseType = 1 Then
            PlanSchedule.Fields(6).Name = "NotesText"
            PlanSchedule.Fields(6).Type = adWChar
            PlanSchedule.Fields(6).Len = 500
        Else
            PlanSchedule.Fields(6).Name = "NotesText"
            PlanSchedule.Fields(6).Type = adWChar
            PlanSchedule.Fields(6).Len = 250
        End If

        PlanSchedule.Fields(7).Name = "ObjectNr"
        PlanSchedule.Fields(7).Type = DataTypeEnum.adInteger

        PlanSchedule.Fields(8).Name = "PhoneNr"
        PlanSchedule.Fields(8).Type = adWChar
        PlanSchedule.Fields(8).Len = 20

        PlanSchedule.Fields(9).Name = "OrderText"
        ' adLongVarWChar columns get no Len, unlike the adWChar ones. OrderText, ISNotes and Memo
        ' are the long-text columns of this table.
        PlanSchedule.Fields(9).Type = adLongVarWChar


        ' PerformanceType1 to 5 each pair with an ISDuration double in adjacent slots 10 to 19,
        ' followed by ISTimeFrom, ISTimeTo and TotalISDuration. CRM_Schedule has none of these
        ' columns.
        PlanSchedule.Fields(10).Name = "PerformanceType1"
        PlanSchedule.Fields(10).Type = adWChar
        PlanSchedule.Fields(10).Len = 10

        PlanSchedule.Fields(11).Name = "ISDuration1"
        PlanSchedule.Fields(11).Type = DataTypeEnum.adDouble


        PlanSchedule.Fields(12).Name = "PerformanceType2"
        PlanSchedule.Fields(12).Type = adWChar
        PlanSchedule.Fields(12).Len = 10

        PlanSchedule.Fields(13).Name = "ISDuration2"
        PlanSchedule.Fields(13).Type = DataTypeEnum.adDouble

        PlanSchedule.Fields(14).Name = "PerformanceType3"
        PlanSchedule.Fields(14).Type = adWChar
        PlanSchedule.Fields(14).Len = 10

        PlanSchedule.Fields(15).Name = "ISDuration3"
        PlanSchedule.Fields(15).Type = DataTypeEnum.adDouble

        PlanSchedule.Fields(16).Name = "PerformanceType4"
        PlanSchedule.Fields(16).Type = adWChar
        PlanSchedule.Fields(16).Len = 10

        PlanSchedule.Fields(17).Name = "ISDuration4"
        PlanSchedule.Fields(17).Type = DataTypeEnum.adDouble

        PlanSchedule.Fields(18).Name = "PerformanceType5"
        PlanSchedule.Fields(18).Type = adWChar
        PlanSchedule.Fields(18).Len = 10

        PlanSchedule.Fields(19).Name = "ISDuration5"
        PlanSchedule.Fields(19).Type = DataTypeEnum.adDouble

        ' ISTimeFrom and ISTimeTo are 50-character text columns, not adDate like PlanTimeFrom and
        ' PlanTimeTo.
        PlanSchedule.Fields(20).Name = "ISTimeFrom"
        PlanSchedule.Fields(20).Type = adWChar
        PlanSchedule.Fields(20).Len = 50

        PlanSchedule.Fields(21).Name = "ISTimeTo"
        PlanSchedule.Fields(21).Type = adWChar
        PlanSchedule.Fields(21).Len = 50

        PlanSchedule.Fields(22).Name = "TotalISDuration"
        PlanSchedule.Fields(22).Type = DataTypeEnum.adDouble

        PlanSchedule.Fields(23).Name = "ISNotes"
        PlanSchedule.Fields(23).Type = adLongVarWChar

        PlanSchedule.Fields(24).Name = "SerialNumber"
        PlanSchedule.Fields(24).Type = adWChar
        PlanSchedule.Fields(24).Len = 250

        PlanSchedule.Fields(25).Name = "AddressNr"
        PlanSchedule.Fields(25).Type = DataTypeEnum.adInteger

        PlanSchedule.Fields(26).Name = "PhoneIns"
        PlanSchedule.Fields(26).Type = adWChar
        PlanSchedule.Fields(26).Len = 20

        PlanSchedule.Fields(27).Name = "OrderNr"
        PlanSchedule.Fields(27).Type = DataTypeEnum.adInteger

        PlanSchedule.Fields(28).Name = "RecurNr"
        PlanSchedule.Fields(28).Type = DataTypeEnum.adInteger

        PlanSchedule.Fields(29).Name = "RecurLink"
        PlanSchedule.Fields(29).Type = DataTypeEnum.adInteger

        ' Color is a 2-character text column, not a number.
        PlanSchedule.Fields(30).Name = "Color"
        PlanSchedule.Fields(30).Type = adWChar
        PlanSchedule.Fields(30).Len = 2

        PlanSchedule.Fields(31).Name = "Activity1"
        PlanSchedule.Fields(31).Type = adWChar
        PlanSchedule.Fields(31).Len = 20

        PlanSchedule.Fields(32).Name = "Activity2"
        PlanSchedule.Fields(32).Type = adWChar
        PlanSchedule.Fields(32).Len = 20

        PlanSchedule.Fields(33).Name = "Activity3"
        PlanSchedule.Fields(33).Type = adWChar
        PlanSchedule.Fields(33).Len = 20

        PlanSchedule.Fields(34).Name = "Activity4"
        PlanSchedule.Fields(34).Type = adWChar
        PlanSchedule.Fields(34).Len = 20

        PlanSchedule.Fields(35).Name = "TableA"
        PlanSchedule.Fields(35).Type = adWChar
        PlanSchedule.Fields(35).Len = 20

        PlanSchedule.Fields(36).Name = "TableB"
        PlanSchedule.Fields(36).Type = adWChar
        PlanSchedule.Fields(36).Len = 20

        PlanSchedule.Fields(37).Name = "TableC"
        PlanSchedule.Fields(37).Type = adWChar
        PlanSchedule.Fields(37).Len = 20

        PlanSchedule.Fields(38).Name = "TableD"
        PlanSchedule.Fields(38).Type = adWChar
        PlanSchedule.Fields(38).Len = 20

        PlanSchedule.Fields(39).Name = "TableE"
        PlanSchedule.Fields(39).Type = adWChar
        PlanSchedule.Fields(39).Len = 20

        PlanSchedule.Fields(40).Name = "TableF"
        PlanSchedule.Fields(40).Type = adWChar
        PlanSchedule.Fields(40).Len = 20

        ' The dates run Date2 to Date4, with no Date1 column in this table.
        PlanSchedule.Fields(41).Name = "Date2"
        PlanSchedule.Fields(41).Type = DataTypeEnum.adDate

        PlanSchedule.Fields(42).Name = "Date3"
        PlanSchedule.Fields(42).Type = DataTypeEnum.adDate

        PlanSchedule.Fields(43).Name = "Date4"
        PlanSchedule.Fields(43).Type = DataTypeEnum.adDate

        PlanSchedule.Fields(44).Name = "Document1"
        PlanSchedule.Fields(44).Type = adWChar
        PlanSchedule.Fields(44).Len = 250

        PlanSchedule.Fields(45).Name = "Document2"
        PlanSchedule.Fields(45).Type = adWChar
        PlanSchedule.Fields(45).Len = 250

        PlanSchedule.Fields(46).Name = "Document3"
        PlanSchedule.Fields(46).Type = adWChar
        PlanSchedule.Fields(46).Len = 250

        PlanSchedule.Fields(47).Name = "Memo"
        PlanSchedule.Fields(47).Type = adLongVarWChar

        PlanSchedule.Fields(48).Name = "PlanNr"
        PlanSchedule.Fields(48).Type = DataTypeEnum.adInteger

        PlanSchedule.Fields(49).Name = "Booked"
        PlanSchedule.Fields(49).Type = DataTypeEnum.adInteger

        PlanSchedule.Fields(50).Name = "DateEntered"
        PlanSchedule.Fields(50).Type = DataTypeEnum.adDate

        ' Only Nr is indexed; this definition gives PlanDate, TechnicalPerson and ObjectNr no
        ' index.
        PlanSchedule.Indexes(0).Name = "PrimaryKey"
        PlanSchedule.Indexes(0).Fields(0).Name = "Nr"
        PlanSchedule.Indexes(0).PrimaryKey = True

        PlanSchedule.SetDefault = False
    End Sub

    ''' <summary>
    ''' Defines CRM_Schedule with 33 fields, most of them shared with PlanSchedule. Slot 1 is
    ''' Employee instead of TechnicalPerson. The performance and IS columns, SerialNumber, Color,
    ''' PlanNr and Booked are absent, and the remaining columns come in a different slot order.
    ''' </summary>
    Private Sub CompanyCRM_Schedule()
        On Error Resume Next
        ' Fields(32) gives slots 0 to 32 for the 33 assignments. Slot numbers do not line up with
        ' PlanSchedule: AddressNr is slot 10 here and 25 there, so the two cannot be matched by
        ' position.
        ReDim CRM_Schedule.Fields(32)
        ReDim CRM_Schedule.Indexes(0)
        ReDim CRM_Schedule.Indexes(0).Fields(0)

        CRM_Schedule.Name = "PlanSchedule"
        CRM_Schedule.Fields(0).Name = "Nr"
        CRM_Schedule.Fields(0).Type = DataTypeEnum.adInteger
        CRM_Schedule.Fields(0).AuotoInc = True

        CRM_Schedule.Fields(1).Name = "Employee"
        CRM_Schedule.Fields(1).Type = adWChar
        CRM_Schedule.Fields(1).Len = 10

        CRM_Schedule.Fields(2).Name = "PlanDate"
        CRM_Schedule.Fields(2).Type = DataTypeEnum.adDate

        CRM_Schedule.Fields(3).Name = "PlanTimeFrom"
        CRM_Schedule.Fields(3).Type = DataTypeEnum.adDate

        CRM_Schedule.Fields(4).Name = "PlanTimeTo"
        CRM_Schedule.Fields(4).Type = DataTypeEnum.adDate

        CRM_Schedule.Fields(5).Name = "Duration"
        CRM_Schedule.Fields(5).Type = DataTypeEnum.adDouble

        ' Same rule as in CompanyPlanSchedule: NotesText is 500 characters when g_nDatabaseType is
        ' 1, otherwise 250.
        If g_nDatabaseType = 1 Then
            CRM_Schedule.Fields(6).Name = "NotesText"
            CRM_Schedule.Fields(6).Type = adWChar
            CRM_Schedule.Fields(6).Len = 500
        Else
            CRM_Schedule.Fields(6).Name = "NotesText"
            CRM_Schedule.Fields(6).Type = adWChar
            CRM_Schedule.Fields(6).Len = 250
        End If

        CRM_Schedule.Fields(7).Name = "ObjectNr"
        CRM_Schedule.Fields(7).Type = DataTypeEnum.adInteger

        CRM_Schedule.Fields(8).Name = "PhoneNr"
        CRM_Schedule.Fields(8).Type = adWChar
        CRM_Schedule.Fields(8).Len = 20

        CRM_Schedule.Fields(9).Name = "OrderText"
        CRM_Schedule.Fields(9).Type = adLongVarWChar


        CRM_Schedule.Fields(10).Name = "AddressNr"
        CRM_Schedule.Fields(10).Type = DataTypeEnum.adInteger

        CRM_Schedule.Fields(11).Name = "PhoneIns"
        CRM_Schedule.Fields(11).Type = adWChar
        CRM_Schedule.Fields(11).Len = 20

        CRM_Schedule.Fields(12).Name = "OrderNr"
        CRM_Schedule.Fields(12).Type = DataTypeEnum.adInteger

        CRM_Schedule.Fields(13).Name = "RecurNr"
        CRM_Schedule.Fields(13).Type = DataTypeEnum.adInteger

        CRM_Schedule.Fields(14).Name = "RecurLink"
        CRM_Schedule.Fields(14).Type = DataTypeEnum.adInteger

        CRM_Schedule.Fields(15).Name = "Activity1"
        CRM_Schedule.Fields(15).Type = adWChar
        CRM_Schedule.Fields(15).Len = 20

        CRM_Schedule.Fields(16).Name = "Activity2"
        CRM_Schedule.Fields(16).Type = adWChar
        CRM_Schedule.Fields(16).Len = 20

        CRM_Schedule.Fields(17).Name = "Activity3"
        CRM_Schedule.Fields(17).Type = adWChar
        CRM_Schedule.Fields(17).Len = 20

        ' TableA to TableC sit at slots 18 to 20, while TableD to TableF come after the dates at
        ' slots 24 to 26.
        CRM_Schedule.Fields(18).Name = "TableA"
        CRM_Schedule.Fields(18).Type = adWChar
        CRM_Schedule.Fields(18).Len = 20

        CRM_Schedule.Fields(19).Name = "TableB"
        CRM_Schedule.Fields(19).Type = adWChar
        CRM_Schedule.Fields(19).Len = 20

        CRM_Schedule.Fields(20).Name = "TableC"
        CRM_Schedule.Fields(20).Type = adWChar
        CRM_Schedule.Fields(20).Len = 20

        CRM_Schedule.Fields(21).Name = "Date2"
        CRM_Schedule.Fields(21).Type = DataTypeEnum.adDate

        CRM_Schedule.Fields(22).Name = "Date3"
        CRM_Schedule.Fields(22).Type = DataTypeEnum.adDate

        CRM_Schedule.Fields(23).Name = "Date4"
        CRM_Schedule.Fields(23).Type = DataTypeEnum.adDate

        CRM_Schedule.Fields(24).Name = "TableD"
        CRM_Schedule.Fields(24).Type = adWChar
        CRM_Schedule.Fields(24).Len = 20

        CRM_Schedule.Fields(25).Name = "TableE"
        CRM_Schedule.Fields(25).Type = adWChar
        CRM_Schedule.Fields(25).Len = 20

        CRM_Schedule.Fields(26).Name = "TableF"
        CRM_Schedule.Fields(26).Type = adWChar
        CRM_Schedule.Fields(26).Len = 20

        CRM_Schedule.Fields(27).Name = "Memo"
        CRM_Schedule.Fields(27).Type = adLongVarWChar

        CRM_Schedule.Fields(28).Name = "Document1"
        CRM_Schedule.Fields(28).Type = adWChar
        CRM_Schedule.Fields(28).Len = 250

        CRM_Schedule.Fields(29).Name = "Document2"
        CRM_Schedule.Fields(29).Type = adWChar
        CRM_Schedule.Fields(29).Len = 250

        CRM_Schedule.Fields(30).Name = "Document3"
        CRM_Schedule.Fields(30).Type = adWChar
        CRM_Schedule.Fields(30).Len = 250

        ' Activity4 sits at slot 31, apart from Activity1 to 3 at slots 15 to 17. The slot number,
        ' not where the line appears, decides the field's position in the array.
        CRM_Schedule.Fields(31).Name = "Activity4"
        CRM_Schedule.Fields(31).Type = adWChar
        CRM_Schedule.Fields(31).Len = 20

        CRM_Schedule.Fields(32).Name = "DateEntered"
        CRM_Schedule.Fields(32).Type = DataTypeEnum.adDate

        CRM_Schedule.Indexes(0).Name = "PrimaryKey"
        CRM_Schedule.Indexes(0).Fields(0).Name = "Nr"
        CRM_Schedule.Indexes(0).PrimaryKey = True

        CRM_Schedule.SetDefault = False
    End Sub

    ''' <summary>
    ''' Code-text lookup stored as CRM_TableB, with the same 6-character Code key and 250-character
    ''' Text as CRM_Activity.
    ''' </summary>
    Private Sub CompanyCRM_TableB()
        On Error Resume Next

        ReDim CRM_TableB.Fields(1)
        ReDim CRM_TableB.Indexes(0)
        ReDim CRM_TableB.Indexes(0).Fields(0)

        CRM_TableB.Name = "CRM_TableB"
        CRM_TableB.Fields(0).Name = "Code"
        CRM_TableB.Fields(0).Type = adWChar
        CRM_TableB.Fields(0).Len = 6

        CRM_TableB.Fields(1).Name = "Text"
        CRM_TableB.Fields(1).Type = adWChar
        CRM_TableB.Fields(1).Len = 250

        CRM_TableB.Indexes(0).Name = "PrimaryKey"
        CRM_TableB.Indexes(0).Fields(0).Name = "Code"
        CRM_TableB.Indexes(0).PrimaryKey = True

        CRM_TableB.SetDefault = False
    End Sub
    ''' <summary>
    ''' Code-text lookup stored as CRM_TableC, with the same layout as CRM_TableA and CRM_TableB.
    ''' </summary>
    Private Sub CompanyCRM_TableC()
        On Error Resume Next

        ReDim CRM_TableC.Fields(1)
        ReDim CRM_TableC.Indexes(0)
        ReDim CRM_TableC.Indexes(0).Fields(0)

        CRM_TableC.Name = "CRM_TableC"
        CRM_TableC.Fields(0).Name = "Code"
        CRM_TableC.Fields(0).Type = adWChar
        CRM_TableC.Fields(0).Len = 6

        CRM_TableC.Fields(1).Name = "Text"
        CRM_TableC.Fields(1).Type = adWChar
        CRM_TableC.Fields(1).Len = 250

        CRM_TableC.Indexes(0).Name = "PrimaryKey"
        CRM_TableC.Indexes(0).Fields(0).Name = "Code"
        CRM_TableC.Indexes(0).PrimaryKey = True

        CRM_TableC.SetDefault = False
    End Sub
    ''' <summary>
    ''' Fills the TechnicalPersonS definition with an auto-incremented Nr primary key, a
    ''' 10-character Code, a 50-character Name, an integer SortCode and an integer AddressNr. Code
    ''' has the same 10-character width as TechnicalPerson in PlanSchedule and Employee in
    ''' CRM_Schedule.
    ''' </summary>
    Private Sub CompanyCRM_Employee()
        On Error Resume Next

        ' Five field slots and one single-column index, so the upper bounds are 4 and 0.
        ReDim TechnicalPersonS.Fields(4)
        ReDim TechnicalPersonS.Indexes(0)
        ReDim TechnicalPersonS.Indexes(0).Fields(0)

        TechnicalPersonS.Name = "TechnicalPersonS"
        TechnicalPersonS.Fields(0).Name = "Nr"
        TechnicalPersonS.Fields(0).Type = DataTypeEnum.adInteger
        TechnicalPersonS.Fields(0).AuotoInc = True

        TechnicalPersonS.Fields(1).Name = "Code"
        TechnicalPersonS.Fields(1).Type = adWChar
        TechnicalPersonS.Fields(1).Len = 10

        TechnicalPersonS.Fields(2).Name = "Name"
        TechnicalPersonS.Fields(2).Type = adWChar
        TechnicalPersonS.Fields(2).Len = 50

        TechnicalPersonS.Fields(3).Name = "SortCode"
        TechnicalPersonS.Fields(3).Type = DataTypeEnum.adInteger

        TechnicalPersonS.Fields(4).Name = "AddressNr"
        TechnicalPersonS.Fields(4).Type = DataTypeEnum.adInteger

        ' Only Nr is indexed. Code has no index of its own here, so nothing in this definition
        ' keeps two persons from sharing a code.
        TechnicalPersonS.Indexes(0).Name = "PrimaryKey"
        TechnicalPersonS.Indexes(0).Fields(0).Name = "Nr"

        TechnicalPersonS.Indexes(0).PrimaryKey = True

        TechnicalPersonS.SetDefault = False
    End Sub


End Class
